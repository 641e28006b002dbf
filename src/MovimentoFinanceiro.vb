' Shows the financial movements of one opened cash session as a grid of inflows and outflows with
' totals, and starts other forms or an external program to add, change or delete them. On load,
' and again from btnPesquisaPortador, the user picks a financial carrier and then a cash opening
' in dialogs that hand their choice back through the shared gString. That choice is parsed into
' the l* session fields and used to locate AberturaCaixa, after which AtualizaTela fills the
' labels and AtualizaDataGrid rebuilds the grid. Moving the grid selection runs MarcaCelulas,
' which loads the chosen movement into f and sets lData and lNumeroMovimento; the Alterar and
' Excluir buttons depend on those values. The buttons write a gString header, and ChamaPrograma2
' then dispatches on the movement's internal type code to a form or to the file handoff in
' ChamaProgramaVB6. Opening, closing and each action are also written with GravaAuditoria.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports CadastroDLL

Partial Friend Class MovimentoFinanceiro
	Inherits System.Windows.Forms.Form
	
	Private lOpcao As Integer
	''' <summary>
	''' Date of the movement to look up; MarcaCelulas copies it from the opening-date label, and the
	''' Alterar and Excluir buttons pass it to f.LocalizarCodigo.
	''' </summary>
	Private lData As Date
	Private lDataAbertura As Date
	''' <summary>
	''' lDataAbertura, lPeriodo, lTipoCaixa, lFuncionario and lTipoMovimento together form the key
	''' of the current cash opening; every AberturaCaixa.LocalizarCodigo and Alterar call here
	''' passes them, along with a fixed 1 in the island position.
	''' </summary>
	Private lPeriodo As Integer
	Private lTipoCaixa As String
	Private lFuncionario As Integer
	''' <summary>
	''' Number of the selected movement. AtualizaDataGrid resets it to 0 and MarcaCelulas sets it,
	''' so while it is 0 the Alterar and Excluir buttons ask for a selection instead.
	''' </summary>
	Private lNumeroMovimento As Integer
	Private lTipoMovimento As Short
	''' <summary>
	''' Island value sent only in the gString built by btnNovo_Click.
	''' </summary>
	Private lIlha As Short = 1
	Private lSQl As String
	''' <summary>
	''' Row count of the last grid load. AtivaBotoes reads it to decide whether Alterar and Excluir
	''' may be enabled.
	''' </summary>
	Private lQtdRegistro As Short
	''' <summary>
	''' Ledger account of the chosen carrier. AtualizaDataGrid compares each movement's debit and
	''' credit accounts with it to split the amount into Entrada or Saida.
	''' </summary>
	Private lContaContabilPortador As String
	
	Private AberturaCaixa As New cAberturaCaixa
	Private Configuracao As New cConfiguracao
	Private Funcionario As New cFuncionario
	Private LancamentoFinanceiro As New cLancamentoFinanceiro
	''' <summary>
	''' Holds the movement last found by LocalizarCodigo; ChamaPrograma2 and the delete paths read
	''' its fields, so it must be positioned on the selected row before they run.
	''' </summary>
	Private f As New cMovimentoFinanceiro
	Private PlanoConta As New cPlanoConta
	Private PortadorFinanceiro As New cPortadorFinanceiro
	Private Programa As New cPrograma
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' KeyDown is wired here rather than with Handles, so MovimentoFinanceiro_KeyDown receives
		' the form's key presses.
		AddHandler MyBase.KeyDown, AddressOf MovimentoFinanceiro_KeyDown
	End Sub
	
	Private Sub MovimentoFinanceiro_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		CentraForm(Me)
		
		GravaAuditoria(1, Me.Name, 1, "")
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		
		With cboFuncionario
			' Fills the employee list with the company's employees whose Situacao is "A", sorted
			' by name; SelectedValue is the employee Codigo.
			.DataSource = Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE Empresa = " & gEmpresa & " AND Situacao = " & preparaTexto("A") & " ORDER BY Nome").Tables.Item("Funcionario").DefaultView
			.DisplayMember = "Nome"
			.ValueMember = "Codigo"
		End With
		
		Dim AbrirCaixa As New ConsultaAberturaCaixa
		Dim tmpPortador As New InformaPortadorFinanceiro

		' Any exception in the carrier and opening dialogs lands in the Catch, which shows the
		' "choose a cash" message and closes the form.
		Try
			'Antes de abrir a tela de abertura, instancia o Portado Padrão

			tmpPortador.ShowDialog()

			''******************se tiver portador financeiro, procurar conta contabil correspondente*****************
			If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
				lContaContabilPortador = PortadorFinanceiro.NumeroContaContabil
			End If

			' When the carrier dialog leaves gString empty, it is seeded with today's date and a
			' "4" field, and the opening dialog is shown. A gString that is already non-empty is
			' parsed as the cash choice without showing that dialog.
			If Len(gString) = 0 Then
				gString = Format(Now, "dd/MM/yyyy") & "|@|4|@|"  'DATA / PERIODO / MANHA-TARDE / MOVIMENTO / ILHA /

				AbrirCaixa.ShowDialog()
			End If

			'Se houver um Caixa escolhido continua

			If Len(gString) > 0 Then

				' Fields 1, 2, 3, 5 and 6 of gString are opening date, period, movement type,
				' employee and cash type; field 4 is not read. A non-numeric field makes CInt or
				' CShort throw, which falls to the Catch and closes the form.
				lDataAbertura = RetiraGString(1)
				lPeriodo = CInt(RetiraGString(2))
				lTipoMovimento = CShort(RetiraGString(3))
				lFuncionario = CInt(RetiraGString(5))
				lTipoCaixa = RetiraGString(6)
				' Cleared after parsing so that later screens which read gString start with it
				' empty.
				gString = ""

				' When no matching opening is found, neither the labels nor the grid are filled
				' and the form stays open.
				If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), 1, CShort(lFuncionario), lTipoMovimento) Then
					AtualizaTela()
					AtualizaDataGrid()
				End If
			Else
				'Se não houver um caixa escolhido

				gString = ""

				' An empty gString after the dialog means no cash was chosen; the form closes
				' itself through btnSair_Click while still inside Load.
				MessageBox.Show("Não é possível continuar sem escolher ou criar um caixa!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)

				'Aciona o botão sair
				btnSair_Click(btnSair, New System.EventArgs())

			End If
		Catch ex As Exception
			MessageBox.Show("Não é possível continuar sem escolher ou criar um caixa!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnSair_Click(btnSair, New System.EventArgs())
		End Try
	End Sub
	
	Private Sub MovimentoFinanceiro_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Finaliza()
	End Sub
	
	Private Sub AtivaBotoes(ByVal pAtiva As Boolean)
		' btnNovo follows pAtiva directly. When pAtiva is False, Alterar and Excluir are also
		' turned off at the end.
		btnNovo.Enabled = pAtiva
		' Users with access level above 4 lose Novo, Alterar and Excluir when the opening has a
		' closing date, or when it is still open but was opened on a day other than today.
		If gNivelAcesso > 4 Then
			If AberturaCaixa.DataFechamento <> "00:00:00" Or (AberturaCaixa.DataFechamento = "00:00:00" And AberturaCaixa.DataAbertura <> VB.Format(Now, "dd/MM/yyyy")) Then
				btnNovo.Enabled = False
				btnAlterar.Enabled = False
				btnExcluir.Enabled = False
				Exit Sub
			End If
		End If
		' When re-enabling, Alterar and Excluir are switched on only if the grid has rows. With
		' zero rows they keep the False set by the AtivaBotoes(False) call at the start of
		' AtualizaDataGrid.
		If pAtiva = True Then
			If lQtdRegistro > 0 Then
				btnAlterar.Enabled = True
				btnExcluir.Enabled = True
			End If
		Else
			btnAlterar.Enabled = pAtiva
			btnExcluir.Enabled = pAtiva
		End If
	End Sub
	
	Private Sub AtualizaDataGrid()
		
		Dim tsDados As New System.Windows.Forms.DataGridTableStyle
		Dim tcColuna As System.Windows.Forms.DataGridTextBoxColumn
		Dim lPonteiro As Short
		Dim lRSOrigem As System.Data.DataTable
		Dim lDSDestino As System.Data.DataSet
		Dim lRSDestino As System.Data.DataTable
		Dim lDSOrigem As System.Data.DataSet
		Dim lLinha As System.Data.DataRow
		Dim lPonteiroOrigem As Short
		Dim lEntrada As Decimal = 0
		Dim lSaida As Decimal = 0
		
		lRSDestino = New System.Data.DataTable
		lDSDestino = New System.Data.DataSet
		lDSOrigem = New System.Data.DataSet
		
		' Buttons stay disabled while the grid reloads; the Finally block re-enables them against
		' the new lQtdRegistro.
		AtivaBotoes(False)
		' Clearing the selection means an Alterar or Excluir click after a refresh needs a new row
		' selection through MarcaCelulas.
		lNumeroMovimento = 0
		
		' Selects the company's movements for the opening date, period and current carrier, joined
		' to LancamentoFinanceiro for the entry name and ordered by movement number.
		lSQl = "SELECT MovimentoFinanceiro.Data, MovimentoFinanceiro.[Numero do Movimento], MovimentoFinanceiro.Valor,"
		lSQl = lSQl & "      MovimentoFinanceiro.[Numero do Documento], MovimentoFinanceiro.Complemento,"
		lSQl = lSQl & "      MovimentoFinanceiro.[Numero da Conta Debito], MovimentoFinanceiro.[Numero da Conta Credito],"
		lSQl = lSQl & "      LancamentoFinanceiro.Nome AS NomeLancamentoFinanceiro, [Data da Digitacao],"
		lSQl = lSQl & "      [Hora da Digitacao], [Data da Alteracao], [Hora da Alteracao]"
		lSQl = lSQl & " FROM MovimentoFinanceiro, LancamentoFinanceiro"
		lSQl = lSQl & " WHERE MovimentoFinanceiro.Empresa = " & CStr(gEmpresa)
		lSQl = lSQl & " AND MovimentoFinanceiro.Data = " & preparaData(lDataAbertura)
		lSQl = lSQl & " AND MovimentoFinanceiro.Periodo = " & lPeriodo
		lSQl = lSQl & " AND MovimentoFinanceiro.[Codigo do Portador] = " & gPortadorFinanceiro
		lSQl = lSQl & " AND LancamentoFinanceiro.Codigo = MovimentoFinanceiro.[Codigo do Lancamento Financeiro]"
		lSQl = lSQl & " ORDER BY MovimentoFinanceiro.[Numero do Movimento]"
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tsDados.MappingName = "Table1"
		
		' The order in which column styles are added sets the column indexes read through
		' dgDados.Item: 0 is the movement number, 1 the entry name, 2 Entrada, 3 Saida and 4 the
		' document number.
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Numero do Movimento"
			.HeaderText = "N.Mov."
			.Width = 40
			.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "NomeLancamentoFinanceiro"
			.HeaderText = "Nome do Lançamento Padão"
			.Width = 180
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Entrada"
			.HeaderText = "Entrada."
			.Width = 70
			.Format = "n"
			.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Saida"
			.HeaderText = "Saída."
			.Width = 70
			.Format = "n"
			.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Numero do Documento"
			.HeaderText = "N. Doc."
			.Width = 70
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Complemento"
			.HeaderText = "Complemento"
			.Width = 200
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "NomeConta"
			.HeaderText = "Descrição da Conta"
			.Width = 180
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Numero da Conta"
			.HeaderText = "N. Conta"
			.Width = 80
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Data da Digitacao"
			.HeaderText = "Dt.Dig."
			.Width = 70
			.Format = "dd/MM/yyyy"
			.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Hora da Digitacao"
			.HeaderText = "Hs.Dig."
			.Width = 70
			.Format = "HH:mm:ss"
			.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Data da Alteracao"
			.HeaderText = "Dt.Alt."
			.Width = 70
			.Format = "dd/MM/yyyy"
			.Alignment = System.Windows.Forms.HorizontalAlignment.Center
			' NullText is empty so that movements never altered show blank date and time cells
			' instead of the null marker.
			.NullText = ""
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		'Coloca os nomes do Look Up na Coluna Correspondente
		tcColuna = New System.Windows.Forms.DataGridTextBoxColumn
		With tcColuna
			.MappingName = "Hora da Alteracao"
			.HeaderText = "Hs.Alteração"
			.Width = 70
			.Format = "HH:mm:ss"
			.Alignment = System.Windows.Forms.HorizontalAlignment.Center
			.NullText = ""
		End With
		tsDados.GridColumnStyles.Add(tcColuna)
		
		Try
			
			lDSOrigem = f.MontaDS(lSQl)
			
			' The destination table is added before its columns, which are built next from the
			' source schema.
			lDSDestino.Tables.Add(lRSDestino)
			
			' Reshapes the schema: Valor becomes Entrada and Saida with Valor's type, the credit
			' account column is dropped, the debit account becomes Numero da Conta plus NomeConta
			' with the debit column's type, and every other column is copied unchanged.
			For lPonteiro = 0 To lDSOrigem.Tables.Item(0).Columns.Count - 1
				If lDSOrigem.Tables.Item(0).Columns.Item(lPonteiro).ColumnName = "Valor" Then
					lDSDestino.Tables.Item(0).Columns.Add("Entrada", lDSOrigem.Tables.Item(0).Columns.Item(lPonteiro).DataType)
					lDSDestino.Tables.Item(0).Columns.Add("Saida", lDSOrigem.Tables.Item(0).Columns.Item(lPonteiro).DataType)
				ElseIf lDSOrigem.Tables.Item(0).Columns.Item(lPonteiro).ColumnName = "Numero da Conta Credito" Then
				ElseIf lDSOrigem.Tables.Item(0).Columns.Item(lPonteiro).ColumnName = "Numero da Conta Debito" Then
					lDSDestino.Tables.Item(0).Columns.Add("Numero da Conta", lDSOrigem.Tables.Item(0).Columns.Item(lPonteiro).DataType)
					lDSDestino.Tables.Item(0).Columns.Add("NomeConta", lDSOrigem.Tables.Item(0).Columns.Item(lPonteiro).DataType)
				Else
					lDSDestino.Tables.Item(0).Columns.Add(lDSOrigem.Tables.Item(0).Columns.Item(lPonteiro).ColumnName, lDSOrigem.Tables.Item(0).Columns.Item(lPonteiro).DataType)
				End If
			Next lPonteiro

			lRSOrigem = lDSOrigem.Tables.Item(0)

			lQtdRegistro = lDSOrigem.Tables.Item(0).Rows.Count

			If lQtdRegistro > 0 Then
				For lPonteiro = 0 To lQtdRegistro - 1
					lLinha = lDSDestino.Tables.Item(0).NewRow

					For lPonteiroOrigem = 0 To lRSOrigem.Columns.Count - 1
						If lRSOrigem.Columns(lPonteiroOrigem).ColumnName = "Valor" Then
							' Debit equal to the carrier account means money came in. For example,
							' with carrier account A, debit A, credit B and Valor 100, the row
							' gets Entrada 100, Saida 0 and Numero da Conta B. Debit is tested
							' first, so a row with both sides equal to A lands here.
							If lRSOrigem.Rows(lPonteiro).Item("Numero da Conta Debito") = lContaContabilPortador Then
								lLinha.Item("Entrada") = lRSOrigem.Rows(lPonteiro).Item("Valor")
								lLinha.Item("Saida") = 0
								lLinha.Item("Numero da Conta") = lRSOrigem.Rows(lPonteiro).Item("Numero da Conta Credito")
								If PlanoConta.LocalizarCodigo(gEmpresa, lLinha.Item("Numero da Conta")) Then
									lLinha.Item("NomeConta") = PlanoConta.Nome
								Else
									lLinha.Item("NomeConta") = "** Conta não cadastrada! **"
								End If
							ElseIf lRSOrigem.Rows(lPonteiro).Item("Numero da Conta Credito") = lContaContabilPortador Then
								lLinha.Item("Entrada") = 0
								lLinha.Item("Saida") = lRSOrigem.Rows(lPonteiro).Item("Valor")
								lLinha.Item("Numero da Conta") = lRSOrigem.Rows(lPonteiro).Item("Numero da Conta Debito")
								If PlanoConta.LocalizarCodigo(gEmpresa, lLinha.Item("Numero da Conta")) Then
									lLinha.Item("NomeConta") = PlanoConta.Nome
								Else
									lLinha.Item("NomeConta") = "** Conta não cadastrada! **"
								End If
							ElseIf lRSOrigem.Rows(lPonteiro).Item("Numero da Conta Debito") <> lContaContabilPortador And lRSOrigem.Rows(lPonteiro).Item("Numero da Conta Credito") <> lContaContabilPortador Then
								lLinha.Item("Entrada") = lRSOrigem.Rows(lPonteiro).Item("Valor")
								lLinha.Item("Saida") = lRSOrigem.Rows(lPonteiro).Item("Valor")
								lLinha.Item("Numero da Conta") = lRSOrigem.Rows(lPonteiro).Item("Numero da Conta Credito")
								If PlanoConta.LocalizarCodigo(gEmpresa, lLinha.Item("Numero da Conta")) Then
									lLinha.Item("NomeConta") = PlanoConta.Nome
								Else
									lLinha.Item("NomeConta") = "** Conta não cadastrada! **"
								End If
							End If
						ElseIf lRSOrigem.Columns(lPonteiroOrigem).ColumnName = "Numero da Conta Debito" Or _
							lRSOrigem.Columns(lPonteiroOrigem).ColumnName = "Numero da Conta Credito" Then

						Else
							' The remaining columns are copied by name, which works because the
							' destination kept the same names for them.
							lLinha.Item(lRSOrigem.Columns(lPonteiroOrigem).ColumnName) = lRSOrigem.Rows(lPonteiro).Item(lPonteiroOrigem)
						End If

					Next lPonteiroOrigem

					' Totals add only values that were set; a row that matched no branch adds
					' nothing.
					If IsDBNull(lLinha.Item("Entrada")) = False Then lEntrada = lEntrada + lLinha.Item("Entrada")
					If IsDBNull(lLinha.Item("Saida")) = False Then lSaida = lSaida + lLinha.Item("Saida")

					lDSDestino.Tables.Item(0).Rows.Add(lLinha)
					' AcceptChanges marks the rows as unchanged, so the bound grid holds them as
					' loaded data rather than pending inserts.
					lDSDestino.AcceptChanges()

				Next lPonteiro
			End If

			lblEntrada.Text = Format(lEntrada, "n")
			lblSaida.Text = Format(lSaida, "n")
			lblDiferenca.ForeColor = System.Drawing.Color.Black
			lblDescDiferenca.ForeColor = System.Drawing.Color.Black

			' The sign of Entrada minus Saida picks the colour and caption. For example, 500 minus
			' 650 gives -150, shown in red as Caixa Negativo; zero keeps black and shows Caixa
			' Zerado.
			If (lEntrada - lSaida) < 0 Then
				lblDiferenca.ForeColor = System.Drawing.Color.Red
				lblDescDiferenca.ForeColor = System.Drawing.Color.Red
				lblDescDiferenca.Text = "Caixa Negativo"
			ElseIf (lEntrada - lSaida) > 0 Then
				lblDiferenca.ForeColor = System.Drawing.Color.Blue
				lblDescDiferenca.ForeColor = System.Drawing.Color.Blue
				lblDescDiferenca.Text = "Caixa Positivo"
			Else
				lblDescDiferenca.Text = "Caixa Zerado"
			End If

			lblDiferenca.Text = Format(lEntrada - lSaida, "n")
			
			With dgDados
				.TableStyles.Clear()
				.TableStyles.Add(tsDados)
				
				' Binds to the member named Table1 so that tsDados, mapped to that name, is
				' applied.
				.SetDataBinding(lDSDestino, "Table1")
				
			End With
			
		Catch
			
			' Any failure in loading or building the rows is only reported; the grid keeps its
			' previous binding, and the Finally block still re-enables the buttons.
			MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			
		Finally
			AtivaBotoes(True)
		End Try
		
	End Sub
		
	Private Sub AtualizaTela()
		
		Try
			
			' Copies the key fields back from the located opening, so later queries and updates
			' use the stored values rather than the parsed gString text.
			lDataAbertura = AberturaCaixa.DataAbertura
			lTipoCaixa = AberturaCaixa.TipoCaixa
			lPeriodo = AberturaCaixa.Periodo
			lFuncionario = AberturaCaixa.CodigoFuncionario
			lTipoMovimento = AberturaCaixa.TipoMovimento
			
			lblDataAbertura.Text = Format(AberturaCaixa.DataAbertura, "dd/MM/yyyy")
			lblHoraAbertura.Text = Format(AberturaCaixa.HoraAbertura, "HH:mm:ss")
			lblPeriodo.Text = CStr(AberturaCaixa.Periodo)
			lblPortador.Text = ""
			' The carrier is looked up again to show its name and refresh lContaContabilPortador
			' before AtualizaDataGrid splits the amounts.
			If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
				lblPortador.Text = PortadorFinanceiro.Nome
				lContaContabilPortador = PortadorFinanceiro.NumeroContaContabil
			End If
			cboFuncionario.SelectedValue = AberturaCaixa.CodigoFuncionario
			' A closing value of "00:00:00" is treated as no closing, so the closing labels are
			' left blank.
			If AberturaCaixa.DataFechamento <> "00:00:00" Then
				lblDataFechamento.Text = Format(AberturaCaixa.DataFechamento, "dd/MM/yyyy")
				lblHoraFechamento.Text = Format(AberturaCaixa.HoraFechamento, "HH:mm:ss")
			Else
				lblDataFechamento.Text = ""
				lblHoraFechamento.Text = ""
			End If
			
		Catch
			
			MessageBox.Show(ErrorToString(), "Erro: AtualizaTela!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			
		Finally
		End Try
		
	End Sub
	
	Private Sub ChamaPrograma(ByVal pPrograma As String)
		
		' Dispatches on a program's internal name. The two names handled by ChamaProgramaVB6 go
		' through the file handoff with the current gString, the others open the matching form
		' modally, and any other name does nothing.
		If pPrograma = "baixa_contas_pagar" Then
			
			ChamaProgramaVB6(pPrograma, gString)
			
		ElseIf pPrograma = "MovimentoBaixaCartao" Then
			
			Dim MovimentoBaixaCartao As New MovimentoBaixaCartao
			
			MovimentoBaixaCartao.ShowDialog()
			
		ElseIf pPrograma = "MovimentoBaixaNotaAbast" Then
			
			Dim frmMovimentoBaixaNotaAbast As New MovimentoBaixaNotaAbast
			
			frmMovimentoBaixaNotaAbast.ShowDialog()
			
		ElseIf pPrograma = "MovimentoBancario" Then
			
			Dim frmMovimentoBancario As New MovimentoBancario
			
			frmMovimentoBancario.ShowDialog()
			
		ElseIf pPrograma = "MovimentoRecebimentoCreditoAntecipado" Then
			
			Dim frmMovimentoRecebimentoCreditoAntecipado As New MovimentoRecebimentoCreditoAntecipado
			
			frmMovimentoRecebimentoCreditoAntecipado.ShowDialog()
			
		ElseIf pPrograma = "RecebimentoCaixa" Then

			Dim frmMovimentoRecebimentoCaixa As New RecebimentoCaixa

			frmMovimentoRecebimentoCaixa.ShowDialog()

		ElseIf pPrograma = "MovimentoDespesa" Then

			Dim MovimentoDespesa As New MovimentoDespesa
			MovimentoDespesa.ShowDialog()

		ElseIf pPrograma = "MovimentoCaixaPistaDiverso" Then
			Dim frmMovimentoDiverso As New MovimentoFinanceiroDiverso

			frmMovimentoDiverso.ShowDialog()

		ElseIf pPrograma = "EmissaoFluxoCaixa" Then

			ChamaProgramaVB6(pPrograma, gString)

		End If
		
	End Sub
	
	Private Sub ChamaPrograma2()

		Dim lProgramaAlterar As String

		' The first field of f.DadosInterno is the movement's origin code; it selects which screen
		' or action handles the change or deletion.
		lProgramaAlterar = RetiraString(1, f.DadosInterno)

		If lProgramaAlterar = "TRANSF.CAIXA" Then

			' Cash transfers are deleted directly here after confirmation, and the call below also
			' updates the linked cash opening.
			If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

				GravaAuditoria(1, Me.Name, 10, "Dt:" & f.Data & " Portador:" & f.CodigoPortador & " Per:" & VB.Val(RetiraString(4, f.DadosInterno)) & " Ilha:" & VB.Val(RetiraString(3, f.DadosInterno)) & " Vlr:" & f.Valor)

				' ExcluiMovimentoTransferenciaCaixa receives DadosInterno fields 4, 3, 5 and 2 as
				' period, island, employee code and movement type, following its parameter order.
				ExcluiMovimentoTransferenciaCaixa(f.Data, f.NumeroMovimento, f.NumeroDocumento, "NF", VB.Val(RetiraString(4, f.DadosInterno)), VB.Val(RetiraString(3, f.DadosInterno)), VB.Val(RetiraString(5, f.DadosInterno)), VB.Val(RetiraString(2, f.DadosInterno)))
			End If

		ElseIf lProgramaAlterar = "DESPC" Then

			Dim frmDespesaCaixa As New MovimentoDespesa

			' For the form-based codes, the entry code, DadosInterno field 2 and, for some codes,
			' the movement and document numbers are appended to the header the caller already
			' placed in gString.
			gString = gString & f.CodigoLancamentoFinanceiro & "|@|"
			gString = gString & RetiraString(2, f.DadosInterno) & "|@|"

			frmDespesaCaixa.ShowDialog()

		ElseIf lProgramaAlterar = "REC.CARTAO" Then

			Dim frmBaixaCartao As New MovimentoBaixaCartao

			gString = gString & f.CodigoLancamentoFinanceiro & "|@|"
			gString = gString & RetiraString(2, f.DadosInterno) & "|@|"
			gString = gString & f.NumeroMovimento & "|@|"

			frmBaixaCartao.ShowDialog()

		ElseIf lProgramaAlterar = "REC.NOTA" Then

			Dim frmBaixaNotaAbast As New MovimentoBaixaNotaAbast

			gString = gString & f.CodigoLancamentoFinanceiro & "|@|"
			gString = gString & RetiraString(2, f.DadosInterno) & "|@|"
			gString = gString & f.NumeroMovimento & "|@|"

			frmBaixaNotaAbast.ShowDialog()

		ElseIf lProgramaAlterar = "RECCREDANT" Then

			Dim frmRecCreditoAntecipado As New MovimentoRecebimentoCreditoAntecipado

			gString = gString & f.CodigoLancamentoFinanceiro & "|@|"
			gString = gString & RetiraString(2, f.DadosInterno) & "|@|"
			gString = gString & f.NumeroMovimento & "|@|"
			gString = gString & f.NumeroDocumento & "|@|"

			frmRecCreditoAntecipado.ShowDialog()

		ElseIf lProgramaAlterar = "BAIXA PAGAR" Then

			' Accounts-payable settlements append the carrier as well and go to the external
			' program through the file handoff.
			gString = gString & f.CodigoLancamentoFinanceiro & "|@|"
			gString = gString & f.CodigoPortador & "|@|"
			gString = gString & RetiraString(2, f.DadosInterno) & "|@|"
			gString = gString & f.NumeroMovimento & "|@|"

			ChamaProgramaVB6("baixa_contas_pagar", gString)

		ElseIf lProgramaAlterar = "OUT.MOV.FIN." Then

			Dim frmFinanceiroDiverso As New MovimentoFinanceiroDiverso

			gString = gString & f.CodigoLancamentoFinanceiro & "|@|"
			gString = gString & gPortadorFinanceiro & "|@|"
			gString = gString & f.NumeroMovimento & "|@|"
			gString = gString & f.NumeroDocumento & "|@|"

			frmFinanceiroDiverso.ShowDialog()

		ElseIf lProgramaAlterar = "" Then

			' An empty origin code marks a composite entry that cannot be changed or deleted
			' alone, so the method leaves without refreshing the grid.
			MessageBox.Show("Este Lançamento não pode ser Alterado ou Excluído individualmente", "Lançamento Composto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub

		End If

		' gString is cleared once the handler returns, and the grid is reloaded to show whatever
		' the called screen changed.
		gString = ""

		'Atualiza Datagrid
		AtualizaDataGrid()

	End Sub
	
	Private Sub ChamaProgramaVB6(ByVal pPrograma As String, ByVal pString As String)
		
		Dim lIndex As Short
		Dim lArquivoTxt As File
		Dim lArquivoTxt1 As StreamWriter
		Dim lErro As Boolean
		
		' Fixed paths for the file exchange with the external program: a request file, a first
		' reply file, an end-of-work file and a temporary file.
		Dim lArquivoComunicaEnvio As String = "C:\VB5\SGP\VB.NET_VB6.INI"
		Dim lArquivoComunicaRetorno As String = "C:\VB5\SGP\Retorno_VB6.INI"
		Dim lArquivoComunicaRetorno2 As String = "C:\VB5\SGP\Retorno_VB6_Fim.INI"
		Dim lArquivoTemporario As String = "C:\VB5\SGP\VB.NET_VB6.TMP"
		
		Dim lTempo1 As Date
		Dim lTempo2 As Date
		
		lErro = False
		lIndex = 0
		
		' The form stays hidden while the external program works and becomes visible again at the
		' end.
		Me.Visible = False

		If System.IO.File.Exists(lArquivoTemporario) Then
			System.IO.File.Delete(lArquivoTemporario)
		End If
		
		' Old reply files are deleted first so that a reply left from an earlier call is not taken
		' as the answer to this one.
		If System.IO.File.Exists(lArquivoComunicaRetorno) Then
			System.IO.File.Delete(lArquivoComunicaRetorno)
		End If
		
		If System.IO.File.Exists(lArquivoComunicaRetorno2) Then
			System.IO.File.Delete(lArquivoComunicaRetorno2)
		End If
		
		' The request is written to the temporary file and then moved to the request name, so the
		' request file only appears once it is complete. Its content is a [CAIXA] section holding
		' the program name and the data string.
		lArquivoTxt1 = System.IO.File.CreateText(lArquivoTemporario)
		
		lArquivoTxt1.WriteLine("[CAIXA]")
		lArquivoTxt1.WriteLine("Nome do Programa=" & pPrograma)
		lArquivoTxt1.WriteLine("Dados=" & pString)
		
		lArquivoTxt1.Close()
		
		If System.IO.File.Exists(lArquivoComunicaEnvio) Then
			System.IO.File.Delete(lArquivoComunicaEnvio)
		End If

		System.IO.File.Move(lArquivoTemporario, lArquivoComunicaEnvio)
		
		' Polls for up to 7 seconds for the first reply file. lTempo1 starts at the default Date
		' value, so the loop runs at least once.
		lTempo2 = VB.DateAndTime.Now.AddSeconds(7)
		While lTempo1 <= lTempo2
			lTempo1 = VB.DateAndTime.Now
			If System.IO.File.Exists(lArquivoComunicaRetorno) Then
				System.IO.File.Delete(lArquivoComunicaRetorno)
				lErro = True
				Exit While
			End If
		End While
		
		' Once the reply is seen, the code waits, with no time limit, until the end-of-work file
		' appears, then deletes it. Without a reply within 7 seconds, the grid is not refreshed.
		If lErro = True Then
			While Not System.IO.File.Exists(lArquivoComunicaRetorno2)
				lTempo1 = VB.DateAndTime.Now
			End While

			System.IO.File.Delete(lArquivoComunicaRetorno2)

			' Deletion requests carry "Excluir" in the data, and they get an extra 3-second pause
			' before the grid reloads.
			lIndex = pString.IndexOf("Excluir")

			If lIndex > -1 Then
				lTempo2 = VB.DateAndTime.Now.AddSeconds(3)
				While lTempo1 < lTempo2
					lTempo1 = VB.DateAndTime.Now
				End While
			End If

			AtualizaDataGrid()

		End If
		
		Me.Visible = True
		
	End Sub

	Private Sub ExcluiMovimentoTransferenciaCaixa(ByVal pData As Date, ByVal pNumero As Short, ByVal pDataAbertura As Date, ByVal pTipoCaixa As String, ByVal pPeriodo As Short, ByVal pIlha As Short, ByVal pCodigoFuncionario As Short, ByVal pTipoMovimento As Short)

		' The movement is deleted first; only after that succeeds is the cash opening updated
		' through RecebeCaixaFinanceiro with False as its last argument. Each failure shows its
		' own message.
		If f.Excluir(gEmpresa, pData, pNumero) = True Then

			If AberturaCaixa.RecebeCaixaFinanceiro(gEmpresa, pDataAbertura, pTipoCaixa, pPeriodo, pIlha, pCodigoFuncionario, pTipoMovimento, False) = False Then
				MessageBox.Show("Não foi possível alterar o caixa!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Sub
			End If

		Else
			MessageBox.Show("Não foi possível excluir este movimento financeiro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If

	End Sub
	
	Private Sub Finaliza()
		
		' Records the closing of the screen in the audit log; the Closed handler calls it.
		GravaAuditoria(1, Me.Name, 11, "")
		
	End Sub
	
	Private Sub Inclui()
		MessageBox.Show("Incluir ")
	End Sub
	
	Private Function MarcaCelulas() As Boolean
		
		Dim lRetorno As Boolean
		
		lRetorno = False
		
		' A movement number in column 0 above 0 is required, so empty rows and the new-row line
		' are ignored. For example, a cell "17" sets lNumeroMovimento to 17, and the movement is
		' looked up on the date shown in the opening label.
		If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
			
			lData = CDate(lblDataAbertura.Text)
			lNumeroMovimento = CInt(Val(dgDados.Item(dgDados.CurrentRowIndex, 0)))
			
			' Returns True only when the movement exists. On success f is positioned on it for the
			' buttons; lNumeroMovimento is set even when the lookup fails.
			If f.LocalizarCodigo(gEmpresa, lData, CShort(lNumeroMovimento)) = True Then
				lRetorno = True
			End If
			
		End If
		
		MarcaCelulas = lRetorno
		
	End Function
	
	''' <summary>
	''' Callers pass 2 for alteration and 3 for deletion. Opening-value entries (VLABE) are refused
	''' for any operation to users with access level above 3, and cash transfers are refused only
	''' for alteration; all other codes are allowed.
	''' </summary>
	Private Function OperacaoPermitida(ByVal pOperacao As Short, ByVal pTipoLancamento As String) As Boolean
		
		Dim lRetorno As Boolean = True
		
		If pTipoLancamento = "VLABE" And gNivelAcesso > 3 Then
			lRetorno = False
		ElseIf pTipoLancamento = "TRANSF.CAIXA" And pOperacao = 2 Then
			lRetorno = False
		End If
		
		OperacaoPermitida = lRetorno
		
	End Function
	
	Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

		' Relies on the selection made by MarcaCelulas. The movement is found again so that
		' DadosInterno is current before OperacaoPermitida and ChamaPrograma2 read it.
		If lNumeroMovimento > 0 Then

			'Pesquisa se foi informado Movimento Financeiro
			If f.LocalizarCodigo(gEmpresa, lData, CShort(lNumeroMovimento)) = True Then

				If OperacaoPermitida(2, RetiraString(1, f.DadosInterno)) Then

					'Grava Auditoria
					GravaAuditoria(1, Me.Name, 3, dgDados.Item(dgDados.CurrentRowIndex, 1) & " Valor:" & dgDados.Item(dgDados.CurrentRowIndex, 2) & " Doc:" & dgDados.Item(dgDados.CurrentRowIndex, 4))

					'DATA / PERIODO / MANHA-TARDE / MOVIMENTO / ILHA / 
					gString = "Financeiro|@|Alterar|@|"
					' Header fields after "Financeiro|@|Alterar": opening date, period, movement
					' type, island number and a fixed 1. ChamaPrograma2 then appends the fields
					' specific to the movement type.
					gString = gString & AberturaCaixa.DataAbertura & "|@|"
					gString = gString & CStr(AberturaCaixa.Periodo) & "|@|"
					gString = gString & CStr(AberturaCaixa.TipoMovimento) & "|@|"
					gString = gString & CStr(AberturaCaixa.NumeroIlha) & "|@|"
					gString = gString & "1" & "|@|"

					ChamaPrograma2()

				Else
					MessageBox.Show("Não é permitido alterar o lançamento selecionado!", "Operação não autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If

			End If
		Else
			MessageBox.Show("Selecione um movimento a ser alterado!", "Operação Incompleta!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	
	Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
		
		Dim lDocumento As String = ""
		Dim lCodigoTipoLancamento As String = ""
		Dim lMensagemValor As String

		' The value shown in the audit and message comes from Entrada (column 2) when it is
		' positive, and otherwise from Saida (column 3).
		If dgDados.Item(dgDados.CurrentRowIndex, 2) > 0 Then
			lMensagemValor = VB.Format(dgDados.Item(dgDados.CurrentRowIndex, 2), "###,###,##0.00")
		Else
			lMensagemValor = VB.Format(dgDados.Item(dgDados.CurrentRowIndex, 3), "###,###,##0.00")
		End If
		If Len(dgDados.Item(dgDados.CurrentRowIndex, 4)) > 0 Then
			lDocumento = " Doc.:" & dgDados.Item(dgDados.CurrentRowIndex, 4)
		End If
		
		If lNumeroMovimento > 0 Then

			'Pesquisa se foi informado Movimento Financeiro
			If f.LocalizarCodigo(gEmpresa, lData, CShort(lNumeroMovimento)) = True Then

				If OperacaoPermitida(3, RetiraString(1, f.DadosInterno)) Then

					'Grava Auditoria
					GravaAuditoria(1, Me.Name, 4, "Lanc.Padrao:" & dgDados.Item(dgDados.CurrentRowIndex, 1) & " Valor:" & lMensagemValor & " Doc:" & lDocumento)
					'DATA / PERIODO / MANHA-TARDE / MOVIMENTO / ILHA / 
					gString = "Financeiro|@|Excluir|@|"
					gString = gString & AberturaCaixa.DataAbertura & "|@|"
					gString = gString & CStr(AberturaCaixa.Periodo) & "|@|"
					gString = gString & CStr(AberturaCaixa.TipoMovimento) & "|@|"
					gString = gString & CStr(AberturaCaixa.NumeroIlha) & "|@|"
					gString = gString & "1" & "|@|"

					lCodigoTipoLancamento = RetiraString(1, f.DadosInterno)

					' These four transfer codes are deleted directly with f.Excluir after a
					' confirmation, without calling another screen; gString is cleared first
					' because no handler will use it.
					If lCodigoTipoLancamento = "TRANSF.DESP" Or lCodigoTipoLancamento = "TRANSF.NTABAST" Or lCodigoTipoLancamento = "TRANSF.CHPRED" Or lCodigoTipoLancamento = "TRANSF.DESCCONCED" Then
						gString = ""

						If MessageBox.Show("Deseja Realmente Excluir Este Registro?", "Exclusão Especial de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
							If f.Excluir(gEmpresa, lData, CShort(lNumeroMovimento)) = True Then
								AtualizaDataGrid()
							Else
								MessageBox.Show("Não foi possível excluir o lançamento selecionado!" & vbCrLf & _
									"Entre em contato com o suporte técnico.", "Operação não autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
							End If
						End If
					Else
						' Every other code goes through ChamaPrograma2 with "Excluir" in gString;
						' ChamaProgramaVB6 looks for that word to add its extra wait.
						ChamaPrograma2()
					End If

				Else
					MessageBox.Show("Não é permitido excluir o lançamento selecionado!", "Operação não autorizada!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If

			End If
			
		Else
			MessageBox.Show("Selecione um movimento a ser alterado!", "Operação Incompleta!", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
		
	End Sub
	
	Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
		GravaAuditoria(1, Me.Name, 6, "Data:" & lblDataAbertura.Text & " Per:" & lblPeriodo.Text)

		' The print program is found by its disk name, and its internal name is what ChamaPrograma
		' dispatches on. gString carries "Visualizar", the opening date and the carrier.
		If Programa.LocalizarNomeDisco("EmissaoFluxoCaixa") = True Then

			gString = "Financeiro|@|Visualizar|@|"
			gString = gString & AberturaCaixa.DataAbertura & "|@|"
			gString = gString & gPortadorFinanceiro & "|@|"

			ChamaPrograma(Programa.NomeInterno)
			gString = ""
		Else
			MessageBox.Show("Não foi possível localizar o programa!", "Programa Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If

		dgDados.Focus()

	End Sub

	Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click

		Dim frmLancamento As New InformaLancamentoFinanceiro

		frmLancamento.ShowDialog()

		' gCodigoFinanceiro is set by the entry-type dialog; a value of 0 or less means nothing
		' was chosen and no action is taken.
		If gCodigoFinanceiro > 0 Then
			If LancamentoFinanceiro.LocalizarCodigo(gCodigoFinanceiro) Then

				GravaAuditoria(1, Me.Name, 2, LancamentoFinanceiro.Nome)

				' Each entry type names the program that records it. gString passes the opening
				' date, period, movement type, island, a fixed 1, the entry code and the carrier,
				' and the grid is reloaded after that program returns.
				If Programa.LocalizarCodigo(LancamentoFinanceiro.CodigoPrograma) Then

					'DATA / PERIODO / MANHA-TARDE / MOVIMENTO / ILHA / 
					gString = "Financeiro|@|Incluir|@|"
					gString = gString & AberturaCaixa.DataAbertura & "|@|"
					gString = gString & CStr(AberturaCaixa.Periodo) & "|@|"
					gString = gString & lTipoMovimento & "|@|"
					gString = gString & lIlha & "|@|"
					gString = gString & 1 & "|@|"
					gString = gString & gCodigoFinanceiro & "|@|"
					gString = gString & gPortadorFinanceiro & "|@|"

					ChamaPrograma(Programa.NomeInterno)
					gString = ""

					AtualizaDataGrid()
				Else
					MessageBox.Show("O programa vinculado ao Lançamento Padrão está errado!", "Erro de Configuração!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				End If
			End If
		End If

		dgDados.Focus()

	End Sub

	Private Sub btnNovo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnNovo.KeyPress

		' For the character codes 18, 82 or 114 typed on btnNovo, the carrier's balance is
		' recalculated; code 0 is marked as handled.
		Dim lTecla As Short = CShort(Asc(e.KeyChar))

		If lTecla = 18 Or lTecla = 82 Or lTecla = 114 Then
			f.RecalculaSaldo(gEmpresa, gPortadorFinanceiro)
		End If
		If lTecla = 0 Then
			e.Handled = True
		End If

	End Sub

	Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click

		Dim AbrirCaixa As New ConsultaAberturaCaixa

		GravaAuditoria(1, Me.Name, 5, "")

		' Seeds gString before the opening dialog; if the dialog leaves it empty, nothing here
		' changes.
		gString = "MovimentoFinanceiro|@|4|@|"

		AbrirCaixa.ShowDialog()

		If Len(gString) > 0 Then

			lDataAbertura = RetiraGString(1)
			lPeriodo = CInt(RetiraGString(2))
			lTipoMovimento = CShort(RetiraGString(3))
			lFuncionario = CInt(RetiraGString(5))
			lTipoCaixa = RetiraGString(6)

			' The new opening is located and shown only when it exists; otherwise the screen keeps
			' showing the previous cash.
			If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), 1, CShort(lFuncionario), lTipoMovimento) Then
				AtualizaTela()
				AtualizaDataGrid()
				dgDados.Focus()
			End If

		End If

	End Sub

	Private Sub btnPesquisaPortador_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPesquisaPortador.Click

		Dim AbrirCaixa As New ConsultaAberturaCaixa
		Dim tmpPortador As New InformaPortadorFinanceiro

		Try
			' Repeats the load sequence to switch carrier and opening; a failure or a missing
			' choice closes the whole form.
			tmpPortador.ShowDialog()

			If PortadorFinanceiro.LocalizarCodigo(gPortadorFinanceiro) Then
				lContaContabilPortador = PortadorFinanceiro.NumeroContaContabil
			End If

			If Len(gString) = 0 Then
				gString = Format(Now, "dd/MM/yyyy") & "|@|4|@|"

				AbrirCaixa.ShowDialog()
			End If

			If Len(gString) > 0 Then

				lDataAbertura = RetiraGString(1)
				lPeriodo = CInt(RetiraGString(2))
				lTipoMovimento = CShort(RetiraGString(3))
				lFuncionario = CInt(RetiraGString(5))
				lTipoCaixa = RetiraGString(6)
				gString = ""

				If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), 1, CShort(lFuncionario), lTipoMovimento) Then
					AtualizaTela()
					AtualizaDataGrid()
				End If
			Else
				gString = ""

				MessageBox.Show("Não é possível continuar sem escolher ou criar um caixa!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)

				btnSair_Click(btnSair, New System.EventArgs())

			End If
		Catch ex As Exception
			MessageBox.Show("Não é possível continuar sem escolher ou criar um caixa!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			btnSair_Click(btnSair, New System.EventArgs())
		End Try

	End Sub

	Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
		Close()
	End Sub

	Private Sub cboFuncionario_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFuncionario.Leave

		' On leaving the list, the current opening is moved to the chosen employee. Because the
		' employee is part of the key, the record is located and altered with the old
		' lFuncionario; lFuncionario takes the new code only after Alterar succeeds.
		If cboFuncionario.SelectedIndex <> -1 Then
			If Funcionario.LocalizarCodigo(gEmpresa, CShort(Val(cboFuncionario.SelectedValue))) Then

				If AberturaCaixa.LocalizarCodigo(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), 1, CShort(lFuncionario), lTipoMovimento) Then
					AberturaCaixa.CodigoFuncionario = Funcionario.Codigo
					If AberturaCaixa.Alterar(gEmpresa, lDataAbertura, lTipoCaixa, CShort(lPeriodo), 1, CShort(lFuncionario), lTipoMovimento) Then
						lFuncionario = Funcionario.Codigo
					Else
						' On failure, the in-memory opening and the list are both set back to the
						' old employee.
						AberturaCaixa.CodigoFuncionario = lFuncionario
						cboFuncionario.SelectedValue = AberturaCaixa.CodigoFuncionario
						MessageBox.Show("Não foi possível alterar o funcionário do caixa atual!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
					End If
				End If

				dgDados.Focus()
			End If
		End If

	End Sub

	Private Sub dgDados_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
		' A double-click opens the selected movement for alteration, but only if it was found and
		' Alterar is enabled.
		If MarcaCelulas() Then
			If btnAlterar.Enabled Then
				btnAlterar_Click(btnAlterar, New System.EventArgs())
			End If
		End If
	End Sub

	Private Sub dgDados_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp

		Dim lHit As System.Windows.Forms.DataGrid.HitTestInfo
		Dim lPonto As Object
		Dim lCelula As System.Windows.Forms.DataGridCell

		lPonto = New System.Drawing.Point(e.X, e.Y)
		lHit = dgDados.HitTest(lPonto)

		' A click on a cell selects the whole row and makes it current, which raises
		' CurrentCellChanged and so runs MarcaCelulas.
		If lHit.Type = System.Windows.Forms.DataGrid.HitTestType.Cell Then
			lCelula = New System.Windows.Forms.DataGridCell(lHit.Row, lHit.Column)
			dgDados.CurrentCell = lCelula
			dgDados.Select(lHit.Row)
		End If

	End Sub

	Private Sub dgDados_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
		' Keeps f and lNumeroMovimento in step with the row the user moves to.
		MarcaCelulas()
	End Sub

	Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

		' Enter, WParam 13, over the grid opens the selected movement the same way as a
		' double-click. Every key then goes on to normal processing.
		If dgDados.ContainsFocus Then
			If msg.WParam.ToInt32() = 13 Then
				If MarcaCelulas() Then
					If btnAlterar.Enabled Then
						btnAlterar_Click(btnAlterar, New System.EventArgs())
					End If
				End If
			End If
		End If
		ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)

	End Function

	Private Sub MovimentoFinanceiro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		' Key handling is delegated to TeclaFuncao, with btnSair passed in as the exit button.
		TeclaFuncao(e, Nothing, btnSair)
	End Sub
End Class
