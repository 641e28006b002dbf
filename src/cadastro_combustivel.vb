Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports sgp_cadastro.sgp_variaveis_globais

Friend Class cadastro_combustivel
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to 1 whenever the form loses activation and read by the Load handler. While it is
	''' nonzero and the company has not changed, Load skips re-initialising the record display and
	''' only clears the flag back to 0.
	''' </summary>
	Dim lFlagCadastro As Short
	''' <summary>
	''' Editing mode: 0 is browsing, 1 is inserting (set by Inclui), 2 is altering (set by
	''' cmd_alterar_Click). It selects the branch in cmd_ok_Click, turns on the duplicate checks in
	''' the Leave handlers, and blocks grid selection while not 0.
	''' </summary>
	Dim lOpcao As Short
	''' <summary>
	''' Company value in force at the last full initialisation in Load, compared with gEmpresa to
	''' detect a company switch.
	''' </summary>
	Dim lEmpresa As Short
	''' <summary>
	''' Code of the record last shown by AtualizaTela, picked in the grid, or just inserted. Cancel
	''' and OK use it to go back to that record with LocalizarCodigo.
	''' </summary>
	Dim lCodigo As String
       Dim lSQl As String


       ''' <summary>
       ''' Used only by ValidaPrecoMedio, to read the cost and sale prices that bound the average
       ''' price for the same fuel code.
       ''' </summary>
       Private Bomba As New CadastroDLL.cBomba
       ''' <summary>
       ''' Holds the current record and the navigation position. AtualizaTabela writes the text
       ''' boxes into it, AtualizaTela copies it back to the screen, and the Localizar calls replace
       ''' its contents.
       ''' </summary>
       Private Combustivel As New CadastroDLL.cCombustivel

       Public Sub New()
           MyBase.New()
           InitializeComponent()
           ' Every key pressed on the form goes to TeclaFuncao, together with the confirm and exit
           ' buttons.
           AddHandler Me.KeyDown, AddressOf cadastro_combustivel_KeyDown
       End Sub

       Private Sub cadastro_combustivel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
           System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
           Call CentraForm(Me)
           Call GravaAuditoria(1, Me.Name, 1, "")
           ' The grid is reloaded on every Load, even when the flag below skips the rest of the
           ' initialisation.
           Call AtualizaMSFlexGrid()
           ' A change of gEmpresa since the last initialisation forces a full reset, so records of
           ' the previous company are not left on screen.
           If gEmpresa <> lEmpresa Then
               lFlagCadastro = 0
           End If
           If lFlagCadastro = 0 Then
               lOpcao = 0
               lEmpresa = gEmpresa
               Call DesativaBotoes()
               ' With at least one record, the last one is shown and the browse buttons are
               ' enabled. With none, only Novo and Sair stay usable.
               If Combustivel.LocalizarUltimo(gEmpresa) Then
                   Call AtivaBotoes()
                   Call AtualizaTela()
               Else
                   cmd_novo.Enabled = True
                   cmd_sair.Enabled = True
               End If
               cmd_novo.Focus()
           Else
               lFlagCadastro = 0
           End If
       End Sub

       Private Sub cadastro_combustivel_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
           lFlagCadastro = 1
       End Sub

       Private Sub cadastro_combustivel_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
           Call Finaliza()
       End Sub

       Private Sub AtivaBotoes()
           cmd_novo.Enabled = True
           cmd_alterar.Enabled = True
           cmd_excluir.Enabled = True
           cmd_sair.Enabled = True
           dgDados.Enabled = True
           cmd_ok.Visible = False
           cmd_cancelar.Visible = False
           frm_move.Visible = True
           txt_codigo.Enabled = True
       End Sub

       ''' <summary>
       ''' The grid is bound to a dataset built from SQL that has gEmpresa concatenated into it.
       ''' Codigo must stay the first column, because dgDados_CurrentCellChanged reads column 0 as
       ''' the record key.
       ''' </summary>
       Private Sub AtualizaMSFlexGrid()

           dgDados.DataSource = Combustivel.MontaDS("SELECT Codigo, Nome, [Quantidade em Estoque], [Capacidade de Armazenamento], [Preco Medio], Ordem FROM Combustivel WHERE Empresa = " & gEmpresa & " ORDER BY Codigo")
           dgDados.DataMember = "Combustivel"

       End Sub
       ''' <summary>
       ''' Copies the screen into Combustivel before Incluir or Alterar. Amounts go through
       ''' fValidaValor, and Ordem through Val, so an empty or non-numeric order becomes 0 and a
       ''' value such as "12x" becomes 12.
       ''' </summary>
       Private Sub AtualizaTabela()
           Combustivel.Empresa = gEmpresa
           Combustivel.Codigo = txt_codigo.Text
           Combustivel.Nome = txt_nome.Text
           Combustivel.QuantidadeEmEstoque = fValidaValor(txt_quantidade_estoque.Text)
           Combustivel.CapacidadeArmazenamento = fValidaValor(txt_capacidade_armazenamento.Text)
           Combustivel.PrecoMedio = fValidaValor(txt_preco_medio.Text)
           Combustivel.Ordem = Val(txtOrdem.Text)
       End Sub

       Private Sub AtualizaTela()
           ' Remembering the shown code here is what lets Cancel and OK return to this record
           ' later.
           lCodigo = Combustivel.Codigo

           txt_codigo.Text = Combustivel.Codigo
           txt_nome.Text = Combustivel.Nome
           ' Stock and capacity are shown with two decimals and thousand grouping. The average
           ' price uses four decimals, matching the format used in ValidaPrecoMedio and the audit
           ' text.
           txt_quantidade_estoque.Text = VB6.Format(Combustivel.QuantidadeEmEstoque, "##,###,##0.00")
           txt_capacidade_armazenamento.Text = VB6.Format(Combustivel.CapacidadeArmazenamento, "##,###,##0.00")
           txt_preco_medio.Text = VB6.Format(Combustivel.PrecoMedio, "###,##0.0000")
           ' Under Option Strict Off the numeric Ordem is converted to text implicitly.
           txtOrdem.Text = Combustivel.Ordem


           ' Disabling the data frame makes a displayed record read-only until Novo or Alterar
           ' enables it again.
           frm_dados.Enabled = False
       End Sub

       ''' <summary>
       ''' Disables every action, including Sair, and hides confirm and cancel. Callers then
       ''' re-enable only what their state allows. txt_codigo is left as it is.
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
           Call GravaAuditoria(1, Me.Name, 11, "")
           gFormAberto = False
       End Sub

       ''' <summary>
       ''' Setting lOpcao to 1 makes cmd_ok_Click take the insert branch and makes the code and name
       ''' Leave handlers check for duplicates.
       ''' </summary>
       Private Sub Inclui()
           lOpcao = 1
           Call DesativaBotoes()
           cmd_novo.Enabled = False
           cmd_ok.Visible = True
           cmd_cancelar.Visible = True
       End Sub

       Private Sub LimpaMSFlexGrid()

       End Sub

       Private Sub LimpaTela()
           txt_codigo.Text = ""
           txt_nome.Text = ""
           txt_quantidade_estoque.Text = ""
           txt_capacidade_armazenamento.Text = ""
           txt_preco_medio.Text = ""
           txtOrdem.Text = ""
       End Sub

       ''' <summary>
       ''' Checks the fields in a fixed order and stops at the first failure, with a message and
       ''' focus on that field. The code must be exactly one of six two-character values, so "A"
       ''' without the trailing space or a lowercase "a " is rejected. Capacity must be greater than
       ''' zero. Ordem only has to be non-empty. Quantity in stock is not checked.
       ''' </summary>
       Public Function ValidaCampos() As Boolean
           ValidaCampos = False

           If txt_codigo.Text <> "A " And txt_codigo.Text <> "AA" And txt_codigo.Text <> "D " And txt_codigo.Text <> "DA" And txt_codigo.Text <> "G " And txt_codigo.Text <> "GA" Then
               MessageBox.Show("Informe um código de combustível válido.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
               txt_codigo.Focus()
           ElseIf txt_nome.Text = "" Then
               MessageBox.Show("Informe o nome do combustível.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
               txt_nome.Focus()
           ElseIf fValidaValor2(txt_capacidade_armazenamento.Text) <= 0 Then
               MessageBox.Show("Informe a capacidade de armazenamento do combustível.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
               txt_capacidade_armazenamento.Focus()
           ElseIf Not (ValidaPrecoMedio()) Then
               txt_preco_medio.Focus()
           ElseIf txtOrdem.Text = "" Then
               MessageBox.Show("Informe a ordem do combustível no livro do LMC.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
               txtOrdem.Focus()
           Else
               ValidaCampos = True
           End If
       End Function

       ''' <summary>
       ''' When a pump is found for the typed code, compares the typed average price with that
       ''' pump's cost and sale prices. For example, with cost 5.0000 and sale 6.0000, a price of
       ''' 4.5 asks about the cost limit, 6.5 asks about the sale limit, and 5.5 passes silently.
       ''' Answering Yes accepts an out-of-range price. The default button is No.
       ''' </summary>
       Public Function ValidaPrecoMedio() As Boolean
           Dim lPrecoCusto As Decimal = 0
           Dim lPrecoVenda As Decimal = 0

           ValidaPrecoMedio = False

           ' If no pump uses this code there is nothing to compare against, so any price is
           ' accepted.
           If Bomba.LocalizarTipoCombustivel(gEmpresa, txt_codigo.Text) Then
               lPrecoCusto = Bomba.PrecoCusto
               lPrecoVenda = Bomba.PrecoVenda
           Else
               ValidaPrecoMedio = True
               Exit Function
           End If

           ' The sale limit is checked only when the price is not below cost, so at most one
           ' prompt appears.
           If fValidaValor(txt_preco_medio.Text) < lPrecoCusto Then
               If MessageBox.Show("O preço de venda médio não pode ser menor que: " & VB6.Format(lPrecoCusto, "###,##0.0000") & "." & Chr(10) _
                                   & Chr(10) & "Deseja continuar mesmo assim?", "Preço Está Menor que o de Custo!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                   txt_preco_medio.Focus()
                   Exit Function
               End If
           ElseIf fValidaValor(txt_preco_medio.Text) > lPrecoVenda Then
               If MessageBox.Show("O preço de venda médio não pode ser maior que: " & VB6.Format(lPrecoVenda, "###,##0.0000") & "." & Chr(10) _
                                   & Chr(10) & "Deseja continuar mesmo assim?", "Preço Está Maior que o de Venda!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                   txt_preco_medio.Focus()
                   Exit Function
               End If
           End If

           ValidaPrecoMedio = True
       End Function

       ''' <summary>
       ''' Alter mode keeps txt_codigo disabled, so the code sent to Alterar in cmd_ok_Click is
       ''' always the one that was loaded.
       ''' </summary>
       Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
           Call GravaAuditoria(1, Me.Name, 3, "")
           lOpcao = 2
           Call DesativaBotoes()
           ' DesativaBotoes disabled this button. It is left visible but disabled while the record
           ' is being edited.
           cmd_alterar.Visible = True
           cmd_alterar.Enabled = False
           cmd_ok.Visible = True
           cmd_cancelar.Visible = True
           frm_dados.Enabled = True
           txt_codigo.Enabled = False

           txt_quantidade_estoque.Focus()
       End Sub

       ''' <summary>
       ''' Moves from the record Combustivel currently holds. Reaching the start shows a message and
       ''' moves focus to the next button.
       ''' </summary>
       Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
           Call GravaAuditoria(1, Me.Name, 13, "")
           If Combustivel.LocalizarAnterior Then
               Call AtualizaTela()
           Else
               MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
               cmd_proximo.Focus()
           End If
       End Sub

       ''' <summary>
       ''' Returns to the record saved in lCodigo. During an insert this is still the record that
       ''' was shown before Novo. When it cannot be found, for example because the table is empty,
       ''' the form falls back to the Novo/Sair-only state.
       ''' </summary>
       Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
           Call GravaAuditoria(1, Me.Name, 9, "")
           Call LimpaTela()
           lOpcao = 0
           ' lOpcao is reset before LocalizarCodigo so that grid events fired by the refresh are
           ' handled as browsing.
           If Combustivel.LocalizarCodigo(gEmpresa, lCodigo) Then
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

       ''' <summary>
       ''' Deletes the record whose code is in txt_codigo, after confirmation, with No as the
       ''' default answer. The audit entry is written before the deletion, so it is recorded even
       ''' when Excluir fails.
       ''' </summary>
       Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
           Dim lLogAnterior As String

           Call GravaAuditoria(1, Me.Name, 4, "")

           If txt_codigo.Text <> "" Then
               If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                   ' The log text is built from the values held by Combustivel, that is the last
                   ' loaded record, not from the text boxes.
                   lLogAnterior = "Comb:" & Combustivel.Codigo & "-" & Combustivel.Nome & " Cap: " & Combustivel.CapacidadeArmazenamento & " Preco Médio: " & VB6.Format(Combustivel.PrecoMedio, "###,##0.0000")
                   Call GravaAuditoria(1, Me.Name, 10, lLogAnterior)
                   If Combustivel.Excluir(gEmpresa, txt_codigo.Text) = True Then
                       Call LimpaTela()
                       ' After a successful delete the last remaining record is shown. When none
                       ' is left, the grid is still refreshed and only Novo and Sair are enabled.
                       If Combustivel.LocalizarUltimo(gEmpresa) Then
                           Call AtualizaTela()
                           Call AtualizaMSFlexGrid()
                       Else
                           Call AtualizaMSFlexGrid()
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
       ''' Clears the screen and enters insert mode. lCodigo is kept, so Cancel can return to the
       ''' previous record.
       ''' </summary>
       Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
           Call GravaAuditoria(1, Me.Name, 2, "")
           Call LimpaTela()
           Call Inclui()
           frm_dados.Enabled = True
           txt_codigo.Focus()
       End Sub

       ''' <summary>
       ''' Saves according to lOpcao once ValidaCampos passes, then reloads the record in lCodigo to
       ''' refresh the screen and the grid. When validation fails, nothing changes and the form
       ''' stays in edit mode.
       ''' </summary>
       Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
           Dim lLogAtual As String

           On Error GoTo trata_erro

           If ValidaCampos() Then

               ' The buttons are restored before saving, and this hides cmd_ok. The error handler
               ' below relies on that visibility to decide whether the edit was already under way.
               Call AtivaBotoes()

               ' For an insert the object is filled first, so the audit line shows the new values.
               ' lCodigo changes only if Incluir succeeds, so after a failure the form goes back
               ' to the previously shown record.
               If lOpcao = 1 Then
                   Call AtualizaTabela()
                   lLogAtual = "Comb:" & Combustivel.Codigo & "-" & Combustivel.Nome & " Cap: " & Combustivel.CapacidadeArmazenamento & " Preco Médio: " & VB6.Format(Combustivel.PrecoMedio, "###,##0.0000")
                   Call GravaAuditoria(1, Me.Name, 10, lLogAtual)
                   If Combustivel.Incluir Then
                       lCodigo = txt_codigo.Text
                   Else
                       MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                   End If
               ElseIf lOpcao = 2 Then
                   ' For an alteration the "De" line is logged from the still-unchanged object,
                   ' then AtualizaTabela overwrites it and the "Para" line records the new values.
                   ' Swapping these steps would log the new values twice.
                   lLogAtual = "De: Comb:" & Combustivel.Codigo & "-" & Combustivel.Nome & " Cap: " & Combustivel.CapacidadeArmazenamento & " Preco Médio: " & VB6.Format(Combustivel.PrecoMedio, "###,##0.0000")
                   Call GravaAuditoria(1, Me.Name, 10, lLogAtual)
                   Call AtualizaTabela()
                   lLogAtual = "Para: Comb:" & Combustivel.Codigo & "-" & Combustivel.Nome & " Cap: " & Combustivel.CapacidadeArmazenamento & " Preco Médio: " & VB6.Format(Combustivel.PrecoMedio, "###,##0.0000")
                   Call GravaAuditoria(1, Me.Name, 10, lLogAtual)
                   If Combustivel.Alterar(gEmpresa, txt_codigo.Text) = False Then
                       MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                   End If
               End If

               ' Reloading from storage reformats the fields and makes frm_dados read-only again
               ' through AtualizaTela.
               If Combustivel.LocalizarCodigo(gEmpresa, lCodigo) Then
                   Call AtualizaTela()
                   Call AtualizaMSFlexGrid()
               End If

               ' The mode is reset only after the reload, so grid cell changes during the refresh
               ' do not replace the record being shown.
               lOpcao = 0

               cmd_novo.Focus()

           End If

           Exit Sub
' Any runtime error in the save path lands here. When cmd_ok is already hidden, the failure
' happened after AtivaBotoes, so the mode returns to browsing. When cmd_ok is still visible, the
' error came from validation and the form stays in edit mode so the user can retry.
trata_erro:
           MessageBox.Show(ErrorToString(), "Erro ao Atualizar", MessageBoxButtons.OK, MessageBoxIcon.Error)
           If Not cmd_ok.Visible Then lOpcao = 0
       End Sub

       ''' <summary>
       ''' Jumps to the first record, and on success moves focus to the next button for continued
       ''' navigation.
       ''' </summary>
       Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
           Call GravaAuditoria(1, Me.Name, 12, "")
           If Combustivel.LocalizarPrimeiro Then
               Call AtualizaTela()
               cmd_proximo.Focus()
           Else
               MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
           End If
       End Sub

       ''' <summary>
       ''' Advances from the current record. At the end, a message is shown and focus moves to the
       ''' previous button.
       ''' </summary>
       Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
           Call GravaAuditoria(1, Me.Name, 14, "")
           If Combustivel.LocalizarProximo Then
               Call AtualizaTela()
           Else
               MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
               cmd_anterior.Focus()
           End If
       End Sub

       ''' <summary>
       ''' Closing fires the Closed event, which runs Finaliza.
       ''' </summary>
       Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
           Me.Close()
       End Sub

       ''' <summary>
       ''' Jumps to the last record of the current company, the same call Load and delete use to
       ''' pick a record.
       ''' </summary>
       Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
           Call GravaAuditoria(1, Me.Name, 15, "")
           If Combustivel.LocalizarUltimo(gEmpresa) Then
               Call AtualizaTela()
               cmd_anterior.Focus()
           Else
               MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Error)
           End If
       End Sub

       Private Sub txt_capacidade_armazenamento_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_capacidade_armazenamento.Enter
           txt_capacidade_armazenamento.SelectAll()
       End Sub

       ''' <summary>
       ''' A typed period (46) is turned into a comma (44), so either key gives the decimal
       ''' separator. Enter (13) moves to the average price field and is swallowed so it is not
       ''' inserted.
       ''' </summary>
       Private Sub txt_capacidade_armazenamento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_capacidade_armazenamento.KeyPress
           Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
           If KeyAscii = 46 Then
               KeyAscii = 44
               eventArgs.KeyChar = Chr(KeyAscii)
           ElseIf KeyAscii = 13 Then
               KeyAscii = 0
               txt_preco_medio.Focus()
           End If
           If KeyAscii = 0 Then
               eventArgs.Handled = True
           End If
       End Sub

       ''' <summary>
       ''' On leaving, the text is reformatted with two decimals and thousand grouping, the same
       ''' format AtualizaTela uses.
       ''' </summary>
       Private Sub txt_capacidade_armazenamento_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_capacidade_armazenamento.Leave
           txt_capacidade_armazenamento.Text = VB6.Format(txt_capacidade_armazenamento.Text, "##,###,##0.00")
       End Sub

       Private Sub txt_codigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Enter
           txt_codigo.SelectAll()
       End Sub

       ''' <summary>
       ''' Enter moves focus to the name field. Every key then goes through ValidaLetraEspaco, and a
       ''' key whose KeyAscii ends as 0 is suppressed.
       ''' </summary>
       Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
           Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
           If KeyAscii = 13 Then
               KeyAscii = 0
               txt_nome.Focus()
           End If
           Call ValidaLetraEspaco(KeyAscii)
           If KeyAscii = 0 Then
               eventArgs.Handled = True
           End If
       End Sub

       ''' <summary>
       ''' In insert mode only, an existing code for this company triggers a message and returns
       ''' focus to the field. The check runs when focus leaves the field.
       ''' </summary>
       Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
           If lOpcao = 1 And txt_codigo.Text <> "" Then
               If Combustivel.LocalizarCodigo(gEmpresa, txt_codigo.Text) Then
                   MsgBox("Já existe combustível cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Duplicidade de Registro!")
                   txt_codigo.Focus()
               End If
           End If
       End Sub

       Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
           Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
           If KeyAscii = 13 Then
               KeyAscii = 0
               txt_quantidade_estoque.Focus()
           End If
           If KeyAscii = 0 Then
               eventArgs.Handled = True
           End If
       End Sub

       ''' <summary>
       ''' A duplicate name is only a warning. Answering Yes keeps the name, and No (the default)
       ''' returns focus to the field.
       ''' </summary>
       Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave
           If lOpcao = 1 And txt_nome.Text <> "" Then
               If Combustivel.LocalizarNome(gEmpresa, txt_nome.Text) Then
                   If MsgBox("Já existe combustível cadastrado com este nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Duplicidade de Registro!") = MsgBoxResult.No Then
                       txt_nome.Focus()
                       Exit Sub
                   End If
               End If
           End If
       End Sub

       Private Sub txt_preco_medio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_preco_medio.Enter
           txt_preco_medio.SelectAll()
       End Sub

       ''' <summary>
       ''' Same handling as the other amount fields: a period becomes a comma, and Enter moves on,
       ''' here to txtOrdem.
       ''' </summary>
       Private Sub txt_preco_medio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_preco_medio.KeyPress
           Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
           If KeyAscii = 46 Then
               KeyAscii = 44
               eventArgs.KeyChar = Chr(KeyAscii)
           ElseIf KeyAscii = 13 Then
               KeyAscii = 0
               txtOrdem.Focus()
           End If
           If KeyAscii = 0 Then
               eventArgs.Handled = True
           End If
       End Sub

       ''' <summary>
       ''' Reformats with four decimals, matching the price format shown on screen.
       ''' </summary>
       Private Sub txt_preco_medio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_preco_medio.Leave
           txt_preco_medio.Text = VB6.Format(txt_preco_medio.Text, "###,##0.0000")
       End Sub

       Private Sub txtOrdem_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrdem.Enter
           txtOrdem.SelectAll()
       End Sub

       ''' <summary>
       ''' Enter moves focus to the confirm button, ending the Enter chain code → name → stock →
       ''' capacity → price → order → OK. Other keys go through ValidaInteiro and are suppressed
       ''' when KeyAscii ends as 0.
       ''' </summary>
       Private Sub txtOrdem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOrdem.KeyPress
           Dim KeyAscii As Short = Asc(e.KeyChar)
           If KeyAscii = 13 Then
               KeyAscii = 0
               cmd_ok.Focus()
           End If
           Call ValidaInteiro(KeyAscii)
           If KeyAscii = 0 Then
               e.Handled = True
           End If
       End Sub

       Private Sub txt_quantidade_estoque_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_quantidade_estoque.Enter
           txt_quantidade_estoque.SelectAll()
       End Sub

       ''' <summary>
       ''' A period becomes a comma, and Enter moves on to the capacity field.
       ''' </summary>
       Private Sub txt_quantidade_estoque_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_quantidade_estoque.KeyPress
           Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
           If KeyAscii = 46 Then
               KeyAscii = 44
               eventArgs.KeyChar = Chr(KeyAscii)
           ElseIf KeyAscii = 13 Then
               KeyAscii = 0
               txt_capacidade_armazenamento.Focus()
           End If
           If KeyAscii = 0 Then
               eventArgs.Handled = True
           End If
       End Sub

       ''' <summary>
       ''' Applies the same two-decimal format as the capacity field.
       ''' </summary>
       Private Sub txt_quantidade_estoque_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_quantidade_estoque.Leave
           txt_quantidade_estoque.Text = VB6.Format(txt_quantidade_estoque.Text, "##,###,##0.00")
       End Sub

       ''' <summary>
       ''' Only in browsing mode, picking a grid cell loads that row's record. Column 0 holds Codigo
       ''' because of the column order in AtualizaMSFlexGrid, and under Option Strict Off the cell
       ''' value is converted to String implicitly.
       ''' </summary>
       Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
           If lOpcao = 0 Then
               lCodigo = dgDados(dgDados.CurrentRowIndex, 0)
               If Combustivel.LocalizarCodigo(gEmpresa, lCodigo) Then
                   Call AtualizaTela()
               End If
           End If
       End Sub

    Private Sub cadastro_combustivel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
   End Class
