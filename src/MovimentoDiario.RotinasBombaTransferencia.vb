' Runs two tabs of a daily-movement form: pump readings per nozzle and internal stock transfers
' between sub-stocks. On the pump side, BombaInclui prepares a new entry: BombaBuscaProximoCaixa
' proposes the period and date, and the grid is loaded with each nozzle's last closing reading.
' BombaValidaCampos checks the header and then hands the grid to BombaValidaCampos2. On the
' transfer side, TransferenciaIniciar loads the last record once, and TransferenciaAtualTela
' copies that record into the form-level lTransferencia* fields and redraws the grid.
' TransferenciaAtualTabe saves the grid rows and, when editing, first reverses and deletes the
' rows identified by those fields.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class MovimentoDiario
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Proposes the period after the last recorded one and does nothing when no record exists.
	''' Example: last period 4 with lQtdPeriodo = 4 gives period 1 on the next day; last period 2
	''' gives period 3 on the same date.
	''' </summary>
	Private Sub BombaBuscaProximoCaixa()
		If MovBomba.LocalizarUltimo(gEmpresa) Then
			txtBombaNumeroSubCaixa.Text = "1"
			chkBombaSubCaixa.Checked = False
			txtBombaNumeroSubCaixa.Enabled = False
			Dim lProximoCaixa As Short
			Dim lProximoData As Date
			lProximoCaixa = MovBomba.Periodo + 1
			lProximoData = MovBomba.Data
			' Rolling past the last period moves to the first period of the following day.
			If lProximoCaixa > lQtdPeriodo Then
				lProximoData = DateAdd(DateInterval.Day, 1, lProximoData)
				lProximoCaixa = 1
			End If
			' The combo holds periods in order from 1, so the index is the period minus one.
			cboBombaPeriodo.SelectedIndex = lProximoCaixa - 1
			txtBombaData.Text = fMascaraData(CStr(lProximoData))
		End If
	End Sub
	
	Private Sub BombaLimpaTela()
		txtBombaData.Text = ""
		' Setting Text as well as SelectedIndex also clears any text typed into the combo.
		cboBombaPeriodo.SelectedIndex = -1
		cboBombaPeriodo.Text = ""
		txtBombaNumeroSubCaixa.Text = ""
		chkBombaSubCaixa.Checked = False
	End Sub
	
	Private Sub BombaInclui()
		Dim lDs As New DataSet
		grbBomba.Enabled = True
		' Runs before the SELECT so the general insert-mode setup is done before the grid is
		' filled.
		Inclui()
		BombaBuscaProximoCaixa()
		' Only the column names and types of the price column matter for Abertura, Encerrante,
		' Litros Vendidos and Total; the loop below overwrites those four values in every row.
		lSQl = "SELECT Bomba.Codigo AS Bico, " & _
		"Combustivel.Nome AS Combustível, " & _
		"Bomba.[Preco de Venda] AS [Preco de Venda], " & _
		"Bomba.[Preco de Venda] AS Abertura, " & _
		"Bomba.[Preco de Venda] AS Encerrante, " & _
		"Bomba.[Preco de Venda] AS [Litros Vendidos], " & _
		"Bomba.[Preco de Venda] AS Total, " & _
		"Bomba.[Numero do Tanque] AS Tanque"
		
		lSQl = lSQl & " FROM Bomba, Combustivel"
		lSQl = lSQl & " WHERE Bomba.Empresa = " & CStr(gEmpresa)
		lSQl = lSQl & "   AND Combustivel.Empresa = " & CStr(gEmpresa)
		lSQl = lSQl & "   AND Combustivel.Codigo = Bomba.[Tipo de Combustivel]"
		lSQl = lSQl & " ORDER BY Bomba.Codigo"
		lDs = Bomba.MontaDS(lSQl)
		
		'-- Verifica se existe movimento e caso exista busca a ultima abertura
		Dim i As Short
		' Every nozzle starts at zero. When the nozzle has earlier movement, both opening and
		' closing start at its last closing reading, so the quantity sold begins at zero until the
		' user edits the closing value.
		For i = 0 To lDs.Tables(0).Rows.Count - 1
			lDs.Tables(0).Rows(i).Item("Abertura") = 0
			lDs.Tables(0).Rows(i).Item("Encerrante") = 0
			lDs.Tables(0).Rows(i).Item("Litros Vendidos") = 0
			lDs.Tables(0).Rows(i).Item("Total") = 0
			If MovBomba.LocalizarUltimoMovimentoBico(gEmpresa, lDs.Tables(0).Rows(i).Item("Bico")) Then
				lDs.Tables(0).Rows(i).Item("Abertura") = MovBomba.Encerrante
				lDs.Tables(0).Rows(i).Item("Encerrante") = MovBomba.Encerrante
			End If
		Next i
		
		' The mapping name must match the table name, or the grid ignores its existing column
		' style.
		dtgBomba.TableStyles(0).MappingName = lDs.Tables(0).TableName
		dtgBomba.SetDataBinding(lDs, lDs.Tables(0).TableName)
		
		txtBombaData.Focus()
	End Sub
	
	''' <summary>
	''' The checks run in order and stop at the first failure, which puts focus on the offending
	''' field. IsDate comes first so that CDate on the next branch cannot fail.
	''' </summary>
	Private Function BombaValidaCampos() As Boolean
		BombaValidaCampos = False
		If Not IsDate(txtBombaData.Text) Then
			MessageBox.Show("Informe a data do movimento.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtBombaData.Focus()
		ElseIf CDate(txtBombaData.Text) <> lBombaDataECF And fEcfInstalada And Not gNivelAcesso = 1 Then 
			MessageBox.Show("A data do movimento não pode ser diferente que " & fMascaraData(CStr(lBombaDataECF)) & ".", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			txtBombaData.Focus()
		ElseIf cboBombaPeriodo.SelectedIndex = -1 Then 
			MessageBox.Show("Escolha o período.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
			cboBombaPeriodo.Focus()
		ElseIf Not BombaValidaCampos2() Then 
			dtgBomba.Focus()
		Else
			BombaValidaCampos = True
		End If
	End Function
	
	''' <summary>
	''' Walks every grid row and returns the outcome of the last row checked. Any failure leaves the
	''' loop with False. Example: if rows 0 and 1 pass and row 2 has a closing below its opening and
	''' the user answers No, the result is False and the cursor rests on row 2, column 4.
	''' </summary>
	Private Function BombaValidaCampos2() As Boolean
		Dim lQtdTotal As Integer
		Dim i As Short
		lQtdTotal = dtgBomba.BindingContext.Item(dtgBomba.DataSource, dtgBomba.DataMember).Count
		BombaValidaCampos2 = False
		
		'-- Verifica se existe movimento pelo menos em uma linha
		Dim lExisteMovimento As Boolean
		lExisteMovimento = False
		If lQtdTotal > 0 Then
			For i = 0 To lQtdTotal - 1
				' Moving the current row makes Item read that row and leaves the user on the row
				' being checked.
				dtgBomba.CurrentRowIndex = i
				' Cleared at the start of each row so an earlier row's True cannot stand when this
				' row fails.
				BombaValidaCampos2 = False
				If Val(dtgBomba.Item(dtgBomba.CurrentRowIndex, 0).ToString()) <= 0 Then
					dtgBomba.CurrentCell = New DataGridCell(i, 0)
					MessageBox.Show("Informe o código da bomba.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit For
				ElseIf fValidaValor(dtgBomba.Item(dtgBomba.CurrentRowIndex, 2)) <= 0 Then
					dtgBomba.CurrentCell = New DataGridCell(i, 2)
					MessageBox.Show("Informe o valor do litro.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit For
				ElseIf CStr(dtgBomba.Item(dtgBomba.CurrentRowIndex, 3)) = "" Then
					dtgBomba.CurrentCell = New DataGridCell(i, 3)
					MessageBox.Show("Informe o número de abertura.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit For
				ElseIf CStr(dtgBomba.Item(dtgBomba.CurrentRowIndex, 4)) = "" Then
					dtgBomba.CurrentCell = New DataGridCell(i, 4)
					MessageBox.Show("Informe o número do encerrante.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit For
				ElseIf Val(dtgBomba.Item(dtgBomba.CurrentRowIndex, 7).ToString()) <= 0 Then
					dtgBomba.CurrentCell = New DataGridCell(i, 7)
					MessageBox.Show("Informe o número do tanque.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit For
				ElseIf fValidaValor(dtgBomba.Item(dtgBomba.CurrentRowIndex, 5)) >= 5000 Then
					If MessageBox.Show("Quantidade de saida acima de uma normalidade padrão!" & vbLf & "Deseja realmente manter esta quantidade?", "Atenção!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
						' A confirmed row yields True without setting lExisteMovimento.
						BombaValidaCampos2 = True
					Else
						dtgBomba.CurrentCell = New DataGridCell(i, 4)
						MessageBox.Show("A quantidade deve ser menor.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit For
					End If
				ElseIf fValidaValor(dtgBomba.Item(dtgBomba.CurrentRowIndex, 4)) < fValidaValor(dtgBomba.Item(dtgBomba.CurrentRowIndex, 3)) Then
					If MessageBox.Show("O encerrante está menor que a abertura!" & vbLf & "Deseja realmente manter este encerrante menor?", "Atenção!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
						BombaValidaCampos2 = True
					Else
						dtgBomba.CurrentCell = New DataGridCell(i, 4)
						MessageBox.Show("O encerrante deve ser maior.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
						Exit For
					End If
				Else
					lExisteMovimento = True
					BombaValidaCampos2 = True
				End If
			Next i
		End If
		
		' This line only decides the result for an empty grid, where the loop never runs and an
		' empty grid is accepted.
		If Not lExisteMovimento And lQtdTotal = 0 Then
			BombaValidaCampos2 = True
		End If
	End Function
	
	''' <summary>
	''' Periods 1 to 4 are added in order, and other code relies on index = period − 1.
	''' </summary>
	Private Sub PreencheCboBombaPeriodo()
		cboBombaPeriodo.Items.Clear()
		cboBombaPeriodo.Items.Add(New VB6.ListBoxItem("1", 1))
		cboBombaPeriodo.Items.Add(New VB6.ListBoxItem("2", 2))
		cboBombaPeriodo.Items.Add(New VB6.ListBoxItem("3", 3))
		cboBombaPeriodo.Items.Add(New VB6.ListBoxItem("4", 4))
	End Sub
	
	Private Sub PreencheCboTipoMovimento()
	End Sub
	
	''' <summary>
	''' lIniciouTransferencia makes this run only once per form instance.
	''' </summary>
	Private Sub TransferenciaIniciar()
		If lIniciouTransferencia Then Exit Sub
		
		lIniciouTransferencia = True
		' When a previous transfer exists it is shown and the buttons follow the normal state;
		' otherwise only New and Exit are enabled.
		If TransferenciaInternaEstoque.LocalizarUltimo(gEmpresa) Then
			'-- Atualiza os campos certos
			TransferenciaAtualTela()
			AtivaBotoes()
		Else
			btnNovo.Enabled = True
			btnSair.Enabled = True
		End If
		
		If btnNovo.Enabled Then
			btnNovo.Focus()
		End If
	End Sub
	
	Private Sub TransferenciaInclui()
		grbTransferenciaEstoque.Enabled = True
		Inclui()
		
		TransferenciaBuscaProximoCaixa()
		
		'-- Monta o grid com os produtos
		TransferenciaAtualizaGrid(CDate("31/12/2500"), 1, 1)
		
		txtTransferenciaData.Focus()
	End Sub
	
	''' <summary>
	''' Undoes the stock movement of the transfer currently on screen. It uses the opposite flags
	''' from TransferenciaAtualTabe, taking the quantity off the entry sub-stock and putting it back
	''' into the exit sub-stock. Records not marked as transferred never moved stock, so nothing is
	''' reversed for them.
	''' </summary>
	Private Sub TransferenciaExtornaQuantidade()
		Dim lDSTemp As New DataSet
		Dim lDViewTemp As New DataView
		Dim i As Integer
		Dim lSQl As String
		'-- Pralelo estorna a quantidade
		If Not lTransferenciaTransferido Then
			Exit Sub
		End If
		lSQl = ""
		lSQl = lSQl & "SELECT [Codigo do Produto], [Codigo do SubEstoque de Entrada], "
		lSQl = lSQl & "[Codigo do SubEstoque de Saida], Quantidade"
		
		lSQl = lSQl & "  FROM TransferenciaInternaEstoque"
		lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
		' The key comes from the form-level fields filled by TransferenciaAtualTela, not from the
		' controls, so it identifies the record as it was loaded before any edits.
		lSQl = lSQl & "   AND Data = " & preparaData(lTransferenciaData)
		lSQl = lSQl & "   AND Periodo = " & CStr(lTransferenciaPeriodo)
		lSQl = lSQl & "   AND [Numero da Ilha] = " & CStr(lTransferenciaIlha)
		lSQl = lSQl & "   AND [Codigo do Funcionario] = " & CStr(lTransferenciaCodigoFuncionario)
		
		lDSTemp = TransferenciaInternaEstoque.MontaDS(lSQl)
		lDViewTemp = lDSTemp.Tables(0).DefaultView
		For i = 0 To lDViewTemp.Count - 1
			If SubEstoque.AlterarQuantidade(gEmpresa, lDViewTemp(i)("Codigo do Produto"), lDViewTemp(i)("Codigo do SubEstoque de Entrada"), lDViewTemp(i)("Quantidade"), False) Then
				' The exit sub-stock is restored only after the entry sub-stock was reduced
				' successfully; each failure is reported and the loop continues with the next
				' product.
				If Not SubEstoque.AlterarQuantidade(gEmpresa, lDViewTemp(i)("Codigo do Produto"), lDViewTemp(i)("Codigo do SubEstoque de Saida"), lDViewTemp(i)("Quantidade"), True) Then
					MessageBox.Show("Não foi possível estornar o Sub-Estoque!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
			Else
				MessageBox.Show("Não foi possível estornar o Sub-Estoque!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		Next i
		
		lDSTemp = Nothing
		lDViewTemp = Nothing
	End Sub
	
	''' <summary>
	''' Saves every grid row as one TransferenciaInternaEstoque record sharing the header fields. It
	''' returns True only if the loop ends without an insert failure. An empty grid saves nothing
	''' and returns False.
	''' </summary>
	Private Function TransferenciaAtualTabe() As Boolean
		Dim i As Short
		Dim lQtdTotal As Short
		Dim lAtualizou As Boolean
		lQtdTotal = dtgTransferencia.BindingContext.Item(dtgTransferencia.DataSource, dtgTransferencia.DataMember).Count
		lAtualizou = False
		If lQtdTotal > 0 Then
			' When lOpcao is 2, the stored rows are replaced. The reversal must run before the
			' delete because it reads the rows being deleted.
			If lOpcao = 2 Then
				'-- Estorna a quantidade
				TransferenciaExtornaQuantidade()
				
				'-- Apaga os registros
				If Not TransferenciaInternaEstoque.ExcluirDataPer(gEmpresa, lTransferenciaData, lTransferenciaPeriodo, lTransferenciaIlha, lTransferenciaSubEstoqueEntrada, lTransferenciaCodigoFuncionario) Then
					MessageBox.Show("Não foi possível excluir os registros de Transferencia!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
			End If
			
			
			' Header values are set once and reused by every row; only the product and quantity
			' change inside the loop.
			TransferenciaInternaEstoque.Empresa = gEmpresa
			TransferenciaInternaEstoque.Data = CDate(txtTransferenciaData.Text)
			TransferenciaInternaEstoque.Periodo = CShort(Val(cboTransferenciaPeriodo.Text))
			TransferenciaInternaEstoque.NumeroIlha = CShort(Val(txtTransferenciaNumeroIlha.Text))
			TransferenciaInternaEstoque.CodigoSubEstoqueSaida = CShort(Val(cboTransferenciaSubEstoqueSaida.SelectedValue))
			TransferenciaInternaEstoque.CodigoSubEstoqueEntrada = CShort(Val(cboTransferenciaSubEstoqueEntrada.SelectedValue))
			TransferenciaInternaEstoque.CodigoFuncionario = CShort(Val(cboTransferenciaFuncionario.SelectedValue))
			TransferenciaInternaEstoque.Transferido = chkTransferenciaTransferido.Checked
			
			For i = 0 To lQtdTotal - 1
				dtgTransferencia.CurrentRowIndex = i
				TransferenciaInternaEstoque.CodigoProduto = dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 0)
				TransferenciaInternaEstoque.Quantidade = fValidaValor(CStr(dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 2)))
				' A marked transfer adds the quantity to the entry sub-stock and then removes it
				' from the exit sub-stock. The removal is attempted only if the addition
				' succeeded.
				If TransferenciaInternaEstoque.Incluir() Then
					lAtualizou = True
					If TransferenciaInternaEstoque.Transferido Then
						' Marcaram para transferencia
						If SubEstoque.AlterarQuantidade(gEmpresa, TransferenciaInternaEstoque.CodigoProduto, TransferenciaInternaEstoque.CodigoSubEstoqueEntrada, TransferenciaInternaEstoque.Quantidade, True) Then
							' Somou ao estoque do subestoque do produto
							If Not SubEstoque.AlterarQuantidade(gEmpresa, TransferenciaInternaEstoque.CodigoProduto, TransferenciaInternaEstoque.CodigoSubEstoqueSaida, TransferenciaInternaEstoque.Quantidade, False) Then
								MessageBox.Show("Não foi possível alterar o Sub-Estoque!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
							End If
						Else
							MessageBox.Show("Não foi possível alterar o Sub-Estoque!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
						End If
					End If
				Else
					' The first failed insert stops the loop and makes the result False, even
					' though earlier rows are already saved.
					lAtualizou = False
					MessageBox.Show("Não foi possível incluir registro!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit For
				End If
			Next i

		End If
		If lAtualizou Then
			TransferenciaAtualTabe = True
		End If
		' Always runs, refreshing the key fields and the grid from the object's current values,
		' which are the header just saved plus the last product processed.
		TransferenciaAtualTela()
	End Function
	
	''' <summary>
	''' Copies the current TransferenciaInternaEstoque values into the lTransferencia* fields.
	''' TransferenciaExtornaQuantidade and ExcluirDataPer later use these fields as the key, so they
	''' must reflect the record as loaded.
	''' </summary>
	Private Sub TransferenciaAtualTela()
		lTransferenciaData = TransferenciaInternaEstoque.Data
		lTransferenciaPeriodo = TransferenciaInternaEstoque.Periodo
		lTransferenciaIlha = TransferenciaInternaEstoque.NumeroIlha
		lTransferenciaSubEstoqueEntrada = TransferenciaInternaEstoque.CodigoSubEstoqueEntrada
		lTransferenciaCodigoProduto = TransferenciaInternaEstoque.CodigoProduto
		lTransferenciaCodigoFuncionario = TransferenciaInternaEstoque.CodigoFuncionario
		lTransferenciaTransferido = TransferenciaInternaEstoque.Transferido
		
		txtTransferenciaData.Text = fMascaraData(CStr(TransferenciaInternaEstoque.Data))
		' Period to combo index uses the same period − 1 rule as the period list.
		cboTransferenciaPeriodo.SelectedIndex = TransferenciaInternaEstoque.Periodo - 1
		txtTransferenciaNumeroIlha.Text = CStr(TransferenciaInternaEstoque.NumeroIlha)
		txtTransferenciaCodigoFuncionario.Text = CStr(TransferenciaInternaEstoque.CodigoFuncionario)
		
		
		cboTransferenciaFuncionario.SelectedValue = TransferenciaInternaEstoque.CodigoFuncionario
		cboTransferenciaSubEstoqueSaida.SelectedValue = TransferenciaInternaEstoque.CodigoSubEstoqueSaida
		cboTransferenciaSubEstoqueEntrada.SelectedValue = TransferenciaInternaEstoque.CodigoSubEstoqueEntrada
		chkTransferenciaTransferido.Checked = TransferenciaInternaEstoque.Transferido
		TransferenciaAtualizaGrid(lTransferenciaData, lTransferenciaPeriodo, lTransferenciaCodigoFuncionario)
	End Sub
	
	''' <summary>
	''' Rebuilds the grid for one date, period and employee. The product code is shown twice: as an
	''' editable code column and, through the CodigoProduto alias, as a combo that displays the
	''' product name.
	''' </summary>
	Private Sub TransferenciaAtualizaGrid(ByVal pData As Date, ByVal pPeriodo As Short, ByVal pCodigoFuncionario As Short)
		Dim i, j As Short
		Dim lTableStyle As New DataGridTableStyle
		' The style applies only because this name matches the table name MontaDS returns for this
		' query.
		lTableStyle.MappingName = "TransferenciaInternaEstoque"
		
		
		Dim txtcol0 As New DataGridTextBoxColumn
		With txtcol0
			.MappingName = "Codigo do Produto"
			.HeaderText = "Cod."
			.Width = 50
		End With
		lTableStyle.GridColumnStyles.Add(txtcol0)
		
		Dim cmbcol1 As New DataGridCombobox.DataGridComboBoxColumn
		With cmbcol1
			.MappingName = "CodigoProduto"
			.HeaderText = "Nome do Produto"
			.Width = 300
			' The combo lists only active products, sorted by name, and the row height follows the
			' combo's height.
			.ColumnComboBox.DataSource = Produto.MontaDS("SELECT Codigo, Nome FROM Produto WHERE Inativo = " & preparaBooleano(False) & " ORDER BY Nome").Tables("Produto").DefaultView
			.ColumnComboBox.DisplayMember = "Nome"
			.ColumnComboBox.ValueMember = "Codigo"
			lTableStyle.PreferredRowHeight = .ColumnComboBox.Height
		End With
		lTableStyle.GridColumnStyles.Add(cmbcol1)
		
		txtcol0 = New DataGridTextBoxColumn
		With txtcol0
			.MappingName = "Quantidade"
			.HeaderText = "Quant."
			.Width = 110
		End With
		lTableStyle.GridColumnStyles.Add(txtcol0)
		
		lSQl = "SELECT TransferenciaInternaEstoque.[Codigo do Produto], "
		lSQl = lSQl & "TransferenciaInternaEstoque.[Codigo do Produto] as CodigoProduto, "
		lSQl = lSQl & "TransferenciaInternaEstoque.Quantidade"
		lSQl = lSQl & " FROM TransferenciaInternaEstoque, Produto"
		lSQl = lSQl & " WHERE Produto.Codigo = TransferenciaInternaEstoque.[Codigo do Produto]"
		lSQl = lSQl & " AND TransferenciaInternaEstoque.Empresa = " & CStr(gEmpresa)
		lSQl = lSQl & " AND TransferenciaInternaEstoque.Data = " & preparaData(pData)
		lSQl = lSQl & " AND TransferenciaInternaEstoque.Periodo = " & CStr(pPeriodo)
		lSQl = lSQl & " AND TransferenciaInternaEstoque.[Codigo do Funcionario] = " & CStr(pCodigoFuncionario)
		lSQl = lSQl & " ORDER BY TransferenciaInternaEstoque.[Codigo do Produto]"
		
		With dtgTransferencia
			.TableStyles.Clear()
			.TableStyles.Add(lTableStyle)
			.DataSource = TransferenciaInternaEstoque.MontaDS(lSQl).Tables("TransferenciaInternaEstoque").DefaultView
			' Runs the same query a second time only to count its rows.
			j = TransferenciaInternaEstoque.MontaDS(lSQl).Tables("TransferenciaInternaEstoque").Rows.Count
		End With
		If j > 0 Then
			For i = 0 To j - 1
				dtgTransferencia.CurrentRowIndex = i
				' Rewrites each quantity cell with no decimal places.
				dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 2) = FormatNumber(dtgTransferencia.Item(dtgTransferencia.CurrentRowIndex, 2), 0)
			Next i
		End If

		' Removing before adding keeps exactly one subscription, since this method runs on every
		' refresh.
		RemoveHandler dtgTransferencia.CurrentCellChanged, AddressOf dtgTransferencia_CurCellChange
		AddHandler dtgTransferencia.CurrentCellChanged, AddressOf dtgTransferencia_CurCellChange
	End Sub

	''' <summary>
	''' Builds the same three columns as TransferenciaAtualizaGrid, but with blank null text and
	''' editable cells, mapped to the given table name. The style is left in the form-level
	''' lTableStyle and is not attached to any grid here.
	''' </summary>
	Private Sub TransferenciaCriaColunasGrid(ByVal pNomeTabela As String)
		Dim cmbcol1 As DataGridCombobox.DataGridComboBoxColumn
		lTableStyle = New DataGridTableStyle
		lTableStyle.MappingName = pNomeTabela

		Dim txtcol0 As New DataGridTextBoxColumn
		Dim txtcol2 As DataGridTextBoxColumn

		With txtcol0
			.MappingName = "Codigo do Produto"
			.HeaderText = "Cod."
			.Width = 50
			.NullText = ""
			.ReadOnly = False
		End With
		lTableStyle.GridColumnStyles.Add(txtcol0)

		cmbcol1 = New DataGridCombobox.DataGridComboBoxColumn
		With cmbcol1
			.MappingName = "CodigoProduto"
			.HeaderText = "Nome do Produto"
			.Width = 300
			.NullText = ""
			.ReadOnly = False
			.ColumnComboBox.DataSource = Produto.MontaDS("SELECT Codigo, Nome FROM Produto WHERE Inativo = " & preparaBooleano(False) & " ORDER BY Nome").Tables("Produto").DefaultView
			.ColumnComboBox.DisplayMember = "Nome"
			.ColumnComboBox.ValueMember = "Codigo"
			lTableStyle.PreferredRowHeight = .ColumnComboBox.Height
		End With
		lTableStyle.GridColumnStyles.Add(cmbcol1)

		txtcol2 = New DataGridTextBoxColumn
		With txtcol2
			.MappingName = "Quantidade"
			.HeaderText = "Quant."
			.Width = 110
			.NullText = ""
			.ReadOnly = False
		End With
		lTableStyle.GridColumnStyles.Add(txtcol2)
	End Sub

End Class
