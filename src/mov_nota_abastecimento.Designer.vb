Partial Class mov_nota_abastecimento
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(mov_nota_abastecimento))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.btnPrimeiro = New System.Windows.Forms.Button
		Me.btnUltimo = New System.Windows.Forms.Button
		Me.btnAnterior = New System.Windows.Forms.Button
		Me.btnProximo = New System.Windows.Forms.Button
		Me.txt_quantidade = New System.Windows.Forms.TextBox
		Me.btnNovo = New System.Windows.Forms.Button
		Me.btnAlterar = New System.Windows.Forms.Button
		Me.btnExcluir = New System.Windows.Forms.Button
		Me.btnPesquisa = New System.Windows.Forms.Button
		Me.btnSair = New System.Windows.Forms.Button
		Me.btnCancelar = New System.Windows.Forms.Button
		Me.btnOk = New System.Windows.Forms.Button
		Me.grbMove = New System.Windows.Forms.GroupBox
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.grbDados = New System.Windows.Forms.GroupBox
		Me.txtNumeroCupom = New System.Windows.Forms.TextBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.txtPlacaNumero = New System.Windows.Forms.TextBox
		Me.txtKmVeiculo = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.txtPlacaLetra = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtOrdem = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblOrigem = New System.Windows.Forms.Label
		Me.cboIlha = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtDataAbastecimento = New System.Windows.Forms.TextBox
		Me.cboProduto = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
		Me.cboClienteConveniado = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
		Me.cboCliente = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
		Me.grpTotalNota = New System.Windows.Forms.GroupBox
		Me.lbl_total_notas = New System.Windows.Forms.Label
		Me.cbo_tipo_movimento = New System.Windows.Forms.ComboBox
		Me.cbo_periodo = New System.Windows.Forms.ComboBox
		Me.txt_valor_unitario = New System.Windows.Forms.TextBox
		Me.txt_produto = New System.Windows.Forms.TextBox
		Me.txt_cliente_conveniado = New System.Windows.Forms.TextBox
		Me.txt_cliente = New System.Windows.Forms.TextBox
		Me.txt_numero_nota = New System.Windows.Forms.TextBox
		Me.txt_valor_total = New System.Windows.Forms.TextBox
		Me._Label3_1 = New System.Windows.Forms.Label
		Me._Label3_9 = New System.Windows.Forms.Label
		Me._Label3_8 = New System.Windows.Forms.Label
		Me._Label3_7 = New System.Windows.Forms.Label
		Me._Label3_6 = New System.Windows.Forms.Label
		Me._Label3_2 = New System.Windows.Forms.Label
		Me._Label3_0 = New System.Windows.Forms.Label
		Me._Label3_10 = New System.Windows.Forms.Label
		Me._Label3_5 = New System.Windows.Forms.Label
		Me._Label3_4 = New System.Windows.Forms.Label
		Me.dgDados = New System.Windows.Forms.DataGrid
		Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
		Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn
		Me.btnImprimir = New System.Windows.Forms.Button
		Me.grbMove.SuspendLayout()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grbDados.SuspendLayout()
		Me.grpTotalNota.SuspendLayout()
		CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnPrimeiro
		'
		Me.btnPrimeiro.BackColor = System.Drawing.SystemColors.Control
		Me.btnPrimeiro.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPrimeiro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPrimeiro.Image = CType(resources.GetObject("btnPrimeiro.Image"), System.Drawing.Image)
		Me.btnPrimeiro.Location = New System.Drawing.Point(8, 16)
		Me.btnPrimeiro.Name = "btnPrimeiro"
		Me.btnPrimeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnPrimeiro.Size = New System.Drawing.Size(25, 41)
		Me.btnPrimeiro.TabIndex = 34
		Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnPrimeiro, "Vai para o primeiro registro.")
		'
		'btnUltimo
		'
		Me.btnUltimo.BackColor = System.Drawing.SystemColors.Control
		Me.btnUltimo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnUltimo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnUltimo.Image = CType(resources.GetObject("btnUltimo.Image"), System.Drawing.Image)
		Me.btnUltimo.Location = New System.Drawing.Point(112, 16)
		Me.btnUltimo.Name = "btnUltimo"
		Me.btnUltimo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnUltimo.Size = New System.Drawing.Size(25, 41)
		Me.btnUltimo.TabIndex = 37
		Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnUltimo, "Vai para o último registro.")
		'
		'btnAnterior
		'
		Me.btnAnterior.BackColor = System.Drawing.SystemColors.Control
		Me.btnAnterior.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAnterior.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAnterior.Image = CType(resources.GetObject("btnAnterior.Image"), System.Drawing.Image)
		Me.btnAnterior.Location = New System.Drawing.Point(40, 16)
		Me.btnAnterior.Name = "btnAnterior"
		Me.btnAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAnterior.Size = New System.Drawing.Size(25, 41)
		Me.btnAnterior.TabIndex = 35
		Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnAnterior, "Vai para o registro anterior.")
		'
		'btnProximo
		'
		Me.btnProximo.BackColor = System.Drawing.SystemColors.Control
		Me.btnProximo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnProximo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnProximo.Image = CType(resources.GetObject("btnProximo.Image"), System.Drawing.Image)
		Me.btnProximo.Location = New System.Drawing.Point(80, 16)
		Me.btnProximo.Name = "btnProximo"
		Me.btnProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnProximo.Size = New System.Drawing.Size(25, 41)
		Me.btnProximo.TabIndex = 36
		Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
		'
		'txt_quantidade
		'
		Me.txt_quantidade.AcceptsReturn = True
		Me.txt_quantidade.AutoSize = False
		Me.txt_quantidade.BackColor = System.Drawing.SystemColors.Window
		Me.txt_quantidade.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_quantidade.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_quantidade.Location = New System.Drawing.Point(140, 208)
		Me.txt_quantidade.MaxLength = 10
		Me.txt_quantidade.Name = "txt_quantidade"
		Me.txt_quantidade.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_quantidade.Size = New System.Drawing.Size(73, 19)
		Me.txt_quantidade.TabIndex = 25
		Me.txt_quantidade.Text = ""
		Me.ToolTip1.SetToolTip(Me.txt_quantidade, "Tecle CTRL+C p/ calcular litros vendidos!")
		'
		'btnNovo
		'
		Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
		Me.btnNovo.Location = New System.Drawing.Point(8, 481)
		Me.btnNovo.Name = "btnNovo"
		Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnNovo.Size = New System.Drawing.Size(53, 57)
		Me.btnNovo.TabIndex = 26
		Me.btnNovo.Text = "&Novo"
		Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
		'
		'btnAlterar
		'
		Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
		Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
		Me.btnAlterar.Location = New System.Drawing.Point(68, 481)
		Me.btnAlterar.Name = "btnAlterar"
		Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
		Me.btnAlterar.TabIndex = 27
		Me.btnAlterar.Text = "&Alterar"
		Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
		'
		'btnExcluir
		'
		Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
		Me.btnExcluir.Location = New System.Drawing.Point(128, 481)
		Me.btnExcluir.Name = "btnExcluir"
		Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
		Me.btnExcluir.TabIndex = 28
		Me.btnExcluir.Text = "&Excluir"
		Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
		'
		'btnPesquisa
		'
		Me.btnPesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
		Me.btnPesquisa.Location = New System.Drawing.Point(188, 481)
		Me.btnPesquisa.Name = "btnPesquisa"
		Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
		Me.btnPesquisa.TabIndex = 29
		Me.btnPesquisa.Text = "&Pesq."
		Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnPesquisa, "Pesquisa um registro específico.")
		'
		'btnSair
		'
		Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnSair.BackColor = System.Drawing.SystemColors.Control
		Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(308, 481)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSair.Size = New System.Drawing.Size(53, 57)
		Me.btnSair.TabIndex = 31
		Me.btnSair.Text = "&Sair"
		Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
		'
		'btnCancelar
		'
		Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
		Me.btnCancelar.Location = New System.Drawing.Point(464, 481)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
		Me.btnCancelar.TabIndex = 32
		Me.btnCancelar.Text = "&Cancelar"
		Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
		'
		'btnOk
		'
		Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOk.BackColor = System.Drawing.SystemColors.Control
		Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		Me.btnOk.Location = New System.Drawing.Point(404, 481)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOk.Size = New System.Drawing.Size(53, 57)
		Me.btnOk.TabIndex = 31
		Me.btnOk.Text = "&Ok"
		Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
		'
		'grbMove
		'
		Me.grbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grbMove.BackColor = System.Drawing.SystemColors.Control
		Me.grbMove.Controls.Add(Me.btnPrimeiro)
		Me.grbMove.Controls.Add(Me.btnUltimo)
		Me.grbMove.Controls.Add(Me.btnAnterior)
		Me.grbMove.Controls.Add(Me.btnProximo)
		Me.grbMove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grbMove.Location = New System.Drawing.Point(372, 473)
		Me.grbMove.Name = "grbMove"
		Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grbMove.Size = New System.Drawing.Size(145, 65)
		Me.grbMove.TabIndex = 33
		Me.grbMove.TabStop = False
		'
		'grbDados
		'
		Me.grbDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grbDados.Controls.Add(Me.txtNumeroCupom)
		Me.grbDados.Controls.Add(Me.Label6)
		Me.grbDados.Controls.Add(Me.txtPlacaNumero)
		Me.grbDados.Controls.Add(Me.txtKmVeiculo)
		Me.grbDados.Controls.Add(Me.Label4)
		Me.grbDados.Controls.Add(Me.txtPlacaLetra)
		Me.grbDados.Controls.Add(Me.Label5)
		Me.grbDados.Controls.Add(Me.txtOrdem)
		Me.grbDados.Controls.Add(Me.Label2)
		Me.grbDados.Controls.Add(Me.lblOrigem)
		Me.grbDados.Controls.Add(Me.cboIlha)
		Me.grbDados.Controls.Add(Me.Label1)
		Me.grbDados.Controls.Add(Me.txtDataAbastecimento)
		Me.grbDados.Controls.Add(Me.cboProduto)
		Me.grbDados.Controls.Add(Me.cboClienteConveniado)
		Me.grbDados.Controls.Add(Me.cboCliente)
		Me.grbDados.Controls.Add(Me.grpTotalNota)
		Me.grbDados.Controls.Add(Me.cbo_tipo_movimento)
		Me.grbDados.Controls.Add(Me.cbo_periodo)
		Me.grbDados.Controls.Add(Me.txt_quantidade)
		Me.grbDados.Controls.Add(Me.txt_valor_unitario)
		Me.grbDados.Controls.Add(Me.txt_produto)
		Me.grbDados.Controls.Add(Me.txt_cliente_conveniado)
		Me.grbDados.Controls.Add(Me.txt_cliente)
		Me.grbDados.Controls.Add(Me.txt_numero_nota)
		Me.grbDados.Controls.Add(Me.txt_valor_total)
		Me.grbDados.Controls.Add(Me._Label3_1)
		Me.grbDados.Controls.Add(Me._Label3_9)
		Me.grbDados.Controls.Add(Me._Label3_8)
		Me.grbDados.Controls.Add(Me._Label3_7)
		Me.grbDados.Controls.Add(Me._Label3_6)
		Me.grbDados.Controls.Add(Me._Label3_2)
		Me.grbDados.Controls.Add(Me._Label3_0)
		Me.grbDados.Controls.Add(Me._Label3_10)
		Me.grbDados.Controls.Add(Me._Label3_5)
		Me.grbDados.Controls.Add(Me._Label3_4)
		Me.grbDados.Location = New System.Drawing.Point(8, 4)
		Me.grbDados.Name = "grbDados"
		Me.grbDados.Size = New System.Drawing.Size(512, 288)
		Me.grbDados.TabIndex = 0
		Me.grbDados.TabStop = False
		'
		'txtNumeroCupom
		'
		Me.txtNumeroCupom.AcceptsReturn = True
		Me.txtNumeroCupom.AutoSize = False
		Me.txtNumeroCupom.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumeroCupom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumeroCupom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumeroCupom.Location = New System.Drawing.Point(140, 136)
		Me.txtNumeroCupom.MaxLength = 10
		Me.txtNumeroCupom.Name = "txtNumeroCupom"
		Me.txtNumeroCupom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumeroCupom.Size = New System.Drawing.Size(73, 19)
		Me.txtNumeroCupom.TabIndex = 37
		Me.txtNumeroCupom.Text = ""
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(12, 136)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(121, 21)
		Me.Label6.TabIndex = 36
		Me.Label6.Text = "Número Cupom &Fiscal"
		'
		'txtPlacaNumero
		'
		Me.txtPlacaNumero.AcceptsReturn = True
		Me.txtPlacaNumero.AutoSize = False
		Me.txtPlacaNumero.BackColor = System.Drawing.SystemColors.Window
		Me.txtPlacaNumero.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPlacaNumero.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlacaNumero.Location = New System.Drawing.Point(184, 260)
		Me.txtPlacaNumero.MaxLength = 4
		Me.txtPlacaNumero.Name = "txtPlacaNumero"
		Me.txtPlacaNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPlacaNumero.Size = New System.Drawing.Size(38, 19)
		Me.txtPlacaNumero.TabIndex = 33
		Me.txtPlacaNumero.Text = ""
		'
		'txtKmVeiculo
		'
		Me.txtKmVeiculo.AcceptsReturn = True
		Me.txtKmVeiculo.AutoSize = False
		Me.txtKmVeiculo.BackColor = System.Drawing.SystemColors.Window
		Me.txtKmVeiculo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKmVeiculo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKmVeiculo.Location = New System.Drawing.Point(448, 260)
		Me.txtKmVeiculo.MaxLength = 10
		Me.txtKmVeiculo.Name = "txtKmVeiculo"
		Me.txtKmVeiculo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKmVeiculo.Size = New System.Drawing.Size(60, 19)
		Me.txtKmVeiculo.TabIndex = 35
		Me.txtKmVeiculo.Text = ""
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(320, 260)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(121, 21)
		Me.Label4.TabIndex = 34
		Me.Label4.Text = "KM do Veículo"
		'
		'txtPlacaLetra
		'
		Me.txtPlacaLetra.AcceptsReturn = True
		Me.txtPlacaLetra.AutoSize = False
		Me.txtPlacaLetra.BackColor = System.Drawing.SystemColors.Window
		Me.txtPlacaLetra.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPlacaLetra.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlacaLetra.Location = New System.Drawing.Point(140, 260)
		Me.txtPlacaLetra.MaxLength = 3
		Me.txtPlacaLetra.Name = "txtPlacaLetra"
		Me.txtPlacaLetra.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPlacaLetra.Size = New System.Drawing.Size(38, 19)
		Me.txtPlacaLetra.TabIndex = 32
		Me.txtPlacaLetra.Text = ""
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(12, 260)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(121, 21)
		Me.Label5.TabIndex = 31
		Me.Label5.Text = "Placa do Veículo"
		'
		'txtOrdem
		'
		Me.txtOrdem.AcceptsReturn = True
		Me.txtOrdem.AutoSize = False
		Me.txtOrdem.BackColor = System.Drawing.SystemColors.Window
		Me.txtOrdem.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOrdem.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOrdem.Location = New System.Drawing.Point(444, 112)
		Me.txtOrdem.MaxLength = 2
		Me.txtOrdem.Name = "txtOrdem"
		Me.txtOrdem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOrdem.Size = New System.Drawing.Size(24, 19)
		Me.txtOrdem.TabIndex = 18
		Me.txtOrdem.Text = ""
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(316, 112)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(121, 21)
		Me.Label2.TabIndex = 17
		Me.Label2.Text = "Ordem"
		'
		'lblOrigem
		'
		Me.lblOrigem.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
		Me.lblOrigem.Location = New System.Drawing.Point(352, 236)
		Me.lblOrigem.Name = "lblOrigem"
		Me.lblOrigem.Size = New System.Drawing.Size(152, 20)
		Me.lblOrigem.TabIndex = 30
		Me.lblOrigem.Text = "Movimento Específico"
		Me.lblOrigem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cboIlha
		'
		Me.cboIlha.BackColor = System.Drawing.SystemColors.Window
		Me.cboIlha.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboIlha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboIlha.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboIlha.Location = New System.Drawing.Point(444, 40)
		Me.cboIlha.Name = "cboIlha"
		Me.cboIlha.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboIlha.Size = New System.Drawing.Size(40, 21)
		Me.cboIlha.TabIndex = 8
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(316, 40)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(121, 21)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "Il&ha"
		'
		'txtDataAbastecimento
		'
		Me.txtDataAbastecimento.Location = New System.Drawing.Point(138, 16)
		Me.txtDataAbastecimento.Name = "txtDataAbastecimento"
		Me.txtDataAbastecimento.Size = New System.Drawing.Size(92, 20)
		Me.txtDataAbastecimento.TabIndex = 2
		Me.txtDataAbastecimento.Text = ""
		'
		'cboProduto
		'
		Me.cboProduto.Location = New System.Drawing.Point(200, 160)
		Me.cboProduto.Name = "cboProduto"
		Me.cboProduto.Size = New System.Drawing.Size(308, 21)
		Me.cboProduto.TabIndex = 21
		'
		'cboClienteConveniado
		'
		Me.cboClienteConveniado.Location = New System.Drawing.Point(196, 88)
		Me.cboClienteConveniado.Name = "cboClienteConveniado"
		Me.cboClienteConveniado.Size = New System.Drawing.Size(308, 21)
		Me.cboClienteConveniado.TabIndex = 14
		'
		'cboCliente
		'
		Me.cboCliente.Location = New System.Drawing.Point(196, 64)
		Me.cboCliente.Name = "cboCliente"
		Me.cboCliente.Size = New System.Drawing.Size(308, 21)
		Me.cboCliente.TabIndex = 11
		'
		'grpTotalNota
		'
		Me.grpTotalNota.Controls.Add(Me.lbl_total_notas)
		Me.grpTotalNota.Location = New System.Drawing.Point(348, 188)
		Me.grpTotalNota.Name = "grpTotalNota"
		Me.grpTotalNota.Size = New System.Drawing.Size(156, 48)
		Me.grpTotalNota.TabIndex = 28
		Me.grpTotalNota.TabStop = False
		Me.grpTotalNota.Text = "Total de Notas No Período"
		'
		'lbl_total_notas
		'
		Me.lbl_total_notas.BackColor = System.Drawing.Color.White
		Me.lbl_total_notas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lbl_total_notas.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_total_notas.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_total_notas.Location = New System.Drawing.Point(36, 19)
		Me.lbl_total_notas.Name = "lbl_total_notas"
		Me.lbl_total_notas.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_total_notas.Size = New System.Drawing.Size(85, 20)
		Me.lbl_total_notas.TabIndex = 29
		Me.lbl_total_notas.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'cbo_tipo_movimento
		'
		Me.cbo_tipo_movimento.BackColor = System.Drawing.SystemColors.Window
		Me.cbo_tipo_movimento.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbo_tipo_movimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo_tipo_movimento.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cbo_tipo_movimento.Location = New System.Drawing.Point(138, 40)
		Me.cbo_tipo_movimento.Name = "cbo_tipo_movimento"
		Me.cbo_tipo_movimento.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cbo_tipo_movimento.Size = New System.Drawing.Size(145, 21)
		Me.cbo_tipo_movimento.TabIndex = 6
		'
		'cbo_periodo
		'
		Me.cbo_periodo.BackColor = System.Drawing.SystemColors.Window
		Me.cbo_periodo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbo_periodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo_periodo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cbo_periodo.Location = New System.Drawing.Point(444, 16)
		Me.cbo_periodo.Name = "cbo_periodo"
		Me.cbo_periodo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cbo_periodo.Size = New System.Drawing.Size(33, 21)
		Me.cbo_periodo.TabIndex = 4
		'
		'txt_valor_unitario
		'
		Me.txt_valor_unitario.AcceptsReturn = True
		Me.txt_valor_unitario.AutoSize = False
		Me.txt_valor_unitario.BackColor = System.Drawing.SystemColors.Window
		Me.txt_valor_unitario.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_valor_unitario.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_valor_unitario.Location = New System.Drawing.Point(140, 184)
		Me.txt_valor_unitario.MaxLength = 10
		Me.txt_valor_unitario.Name = "txt_valor_unitario"
		Me.txt_valor_unitario.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_valor_unitario.Size = New System.Drawing.Size(73, 19)
		Me.txt_valor_unitario.TabIndex = 23
		Me.txt_valor_unitario.Text = ""
		'
		'txt_produto
		'
		Me.txt_produto.AcceptsReturn = True
		Me.txt_produto.AutoSize = False
		Me.txt_produto.BackColor = System.Drawing.SystemColors.Window
		Me.txt_produto.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_produto.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_produto.Location = New System.Drawing.Point(140, 160)
		Me.txt_produto.MaxLength = 6
		Me.txt_produto.Name = "txt_produto"
		Me.txt_produto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_produto.Size = New System.Drawing.Size(53, 19)
		Me.txt_produto.TabIndex = 20
		Me.txt_produto.Text = ""
		'
		'txt_cliente_conveniado
		'
		Me.txt_cliente_conveniado.AcceptsReturn = True
		Me.txt_cliente_conveniado.AutoSize = False
		Me.txt_cliente_conveniado.BackColor = System.Drawing.SystemColors.Window
		Me.txt_cliente_conveniado.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_cliente_conveniado.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_cliente_conveniado.Location = New System.Drawing.Point(138, 88)
		Me.txt_cliente_conveniado.MaxLength = 6
		Me.txt_cliente_conveniado.Name = "txt_cliente_conveniado"
		Me.txt_cliente_conveniado.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_cliente_conveniado.Size = New System.Drawing.Size(53, 19)
		Me.txt_cliente_conveniado.TabIndex = 13
		Me.txt_cliente_conveniado.Text = ""
		'
		'txt_cliente
		'
		Me.txt_cliente.AcceptsReturn = True
		Me.txt_cliente.AutoSize = False
		Me.txt_cliente.BackColor = System.Drawing.SystemColors.Window
		Me.txt_cliente.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_cliente.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_cliente.Location = New System.Drawing.Point(138, 64)
		Me.txt_cliente.MaxLength = 6
		Me.txt_cliente.Name = "txt_cliente"
		Me.txt_cliente.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_cliente.Size = New System.Drawing.Size(53, 19)
		Me.txt_cliente.TabIndex = 10
		Me.txt_cliente.Text = ""
		'
		'txt_numero_nota
		'
		Me.txt_numero_nota.AcceptsReturn = True
		Me.txt_numero_nota.AutoSize = False
		Me.txt_numero_nota.BackColor = System.Drawing.SystemColors.Window
		Me.txt_numero_nota.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_numero_nota.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_numero_nota.Location = New System.Drawing.Point(138, 112)
		Me.txt_numero_nota.MaxLength = 10
		Me.txt_numero_nota.Name = "txt_numero_nota"
		Me.txt_numero_nota.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_numero_nota.Size = New System.Drawing.Size(73, 19)
		Me.txt_numero_nota.TabIndex = 16
		Me.txt_numero_nota.Text = ""
		'
		'txt_valor_total
		'
		Me.txt_valor_total.AcceptsReturn = True
		Me.txt_valor_total.AutoSize = False
		Me.txt_valor_total.BackColor = System.Drawing.SystemColors.Window
		Me.txt_valor_total.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_valor_total.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_valor_total.Location = New System.Drawing.Point(140, 232)
		Me.txt_valor_total.MaxLength = 10
		Me.txt_valor_total.Name = "txt_valor_total"
		Me.txt_valor_total.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_valor_total.Size = New System.Drawing.Size(73, 19)
		Me.txt_valor_total.TabIndex = 27
		Me.txt_valor_total.Text = ""
		'
		'_Label3_1
		'
		Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_1.Location = New System.Drawing.Point(12, 184)
		Me._Label3_1.Name = "_Label3_1"
		Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_1.Size = New System.Drawing.Size(121, 21)
		Me._Label3_1.TabIndex = 22
		Me._Label3_1.Text = "Preço &unitário"
		'
		'_Label3_9
		'
		Me._Label3_9.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_9.Location = New System.Drawing.Point(10, 64)
		Me._Label3_9.Name = "_Label3_9"
		Me._Label3_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_9.Size = New System.Drawing.Size(121, 21)
		Me._Label3_9.TabIndex = 9
		Me._Label3_9.Text = "C&liente"
		'
		'_Label3_8
		'
		Me._Label3_8.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_8.Location = New System.Drawing.Point(10, 88)
		Me._Label3_8.Name = "_Label3_8"
		Me._Label3_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_8.Size = New System.Drawing.Size(121, 21)
		Me._Label3_8.TabIndex = 12
		Me._Label3_8.Text = "Cl&iente conveniado"
		'
		'_Label3_7
		'
		Me._Label3_7.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_7.Location = New System.Drawing.Point(10, 40)
		Me._Label3_7.Name = "_Label3_7"
		Me._Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_7.Size = New System.Drawing.Size(121, 21)
		Me._Label3_7.TabIndex = 5
		Me._Label3_7.Text = "&Tipo do movimento"
		'
		'_Label3_6
		'
		Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_6.Location = New System.Drawing.Point(316, 16)
		Me._Label3_6.Name = "_Label3_6"
		Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_6.Size = New System.Drawing.Size(121, 21)
		Me._Label3_6.TabIndex = 3
		Me._Label3_6.Text = "&Período"
		'
		'_Label3_2
		'
		Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_2.Location = New System.Drawing.Point(12, 208)
		Me._Label3_2.Name = "_Label3_2"
		Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_2.Size = New System.Drawing.Size(121, 21)
		Me._Label3_2.TabIndex = 24
		Me._Label3_2.Text = "&Quantidade"
		'
		'_Label3_0
		'
		Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_0.Location = New System.Drawing.Point(12, 160)
		Me._Label3_0.Name = "_Label3_0"
		Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_0.Size = New System.Drawing.Size(121, 21)
		Me._Label3_0.TabIndex = 19
		Me._Label3_0.Text = "P&roduto"
		'
		'_Label3_10
		'
		Me._Label3_10.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_10.Location = New System.Drawing.Point(10, 112)
		Me._Label3_10.Name = "_Label3_10"
		Me._Label3_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_10.Size = New System.Drawing.Size(121, 21)
		Me._Label3_10.TabIndex = 15
		Me._Label3_10.Text = "Nú&mero da nota"
		'
		'_Label3_5
		'
		Me._Label3_5.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_5.Location = New System.Drawing.Point(12, 232)
		Me._Label3_5.Name = "_Label3_5"
		Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_5.Size = New System.Drawing.Size(121, 21)
		Me._Label3_5.TabIndex = 26
		Me._Label3_5.Text = "Pr&eço total"
		'
		'_Label3_4
		'
		Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_4.Location = New System.Drawing.Point(10, 14)
		Me._Label3_4.Name = "_Label3_4"
		Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_4.Size = New System.Drawing.Size(121, 21)
		Me._Label3_4.TabIndex = 1
		Me._Label3_4.Text = "&Data do abastecimento"
		'
		'dgDados
		'
		Me.dgDados.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.dgDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dgDados.CaptionVisible = False
		Me.dgDados.DataMember = ""
		Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dgDados.Location = New System.Drawing.Point(8, 300)
		Me.dgDados.Name = "dgDados"
		Me.dgDados.ReadOnly = True
		Me.dgDados.Size = New System.Drawing.Size(512, 176)
		Me.dgDados.TabIndex = 35
		Me.dgDados.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
		'
		'DataGridTableStyle1
		'
		Me.DataGridTableStyle1.DataGrid = Me.dgDados
		Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8})
		Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.DataGridTableStyle1.MappingName = "Movimento_Nota_Abastecimento"
		'
		'DataGridTextBoxColumn1
		'
		Me.DataGridTextBoxColumn1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.DataGridTextBoxColumn1.Format = ""
		Me.DataGridTextBoxColumn1.FormatInfo = Nothing
		Me.DataGridTextBoxColumn1.HeaderText = "Data"
		Me.DataGridTextBoxColumn1.MappingName = "Data do Abastecimento"
		Me.DataGridTextBoxColumn1.Width = 70
		'
		'DataGridTextBoxColumn2
		'
		Me.DataGridTextBoxColumn2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.DataGridTextBoxColumn2.Format = ""
		Me.DataGridTextBoxColumn2.FormatInfo = Nothing
		Me.DataGridTextBoxColumn2.HeaderText = "Per."
		Me.DataGridTextBoxColumn2.MappingName = "Periodo"
		Me.DataGridTextBoxColumn2.Width = 25
		'
		'DataGridTextBoxColumn3
		'
		Me.DataGridTextBoxColumn3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.DataGridTextBoxColumn3.Format = ""
		Me.DataGridTextBoxColumn3.FormatInfo = Nothing
		Me.DataGridTextBoxColumn3.HeaderText = "Tipo Mov."
		Me.DataGridTextBoxColumn3.MappingName = "Tipo do Movimento"
		Me.DataGridTextBoxColumn3.Width = 55
		'
		'DataGridTextBoxColumn4
		'
		Me.DataGridTextBoxColumn4.Format = ""
		Me.DataGridTextBoxColumn4.FormatInfo = Nothing
		Me.DataGridTextBoxColumn4.HeaderText = "Cod. Cliente"
		Me.DataGridTextBoxColumn4.MappingName = "Codigo do Cliente"
		Me.DataGridTextBoxColumn4.Width = 70
		'
		'DataGridTextBoxColumn5
		'
		Me.DataGridTextBoxColumn5.Format = ""
		Me.DataGridTextBoxColumn5.FormatInfo = Nothing
		Me.DataGridTextBoxColumn5.HeaderText = "Razão Social"
		Me.DataGridTextBoxColumn5.MappingName = "Razao Social"
		Me.DataGridTextBoxColumn5.Width = 170
		'
		'DataGridTextBoxColumn6
		'
		Me.DataGridTextBoxColumn6.Format = ""
		Me.DataGridTextBoxColumn6.FormatInfo = Nothing
		Me.DataGridTextBoxColumn6.HeaderText = "Nome do Produto"
		Me.DataGridTextBoxColumn6.MappingName = "NomeProduto"
		Me.DataGridTextBoxColumn6.Width = 170
		'
		'DataGridTextBoxColumn7
		'
		Me.DataGridTextBoxColumn7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
		Me.DataGridTextBoxColumn7.Format = "#.00"
		Me.DataGridTextBoxColumn7.FormatInfo = Nothing
		Me.DataGridTextBoxColumn7.HeaderText = "Valor Total"
		Me.DataGridTextBoxColumn7.MappingName = "Valor Total"
		Me.DataGridTextBoxColumn7.Width = 65
		'
		'DataGridTextBoxColumn8
		'
		Me.DataGridTextBoxColumn8.Format = ""
		Me.DataGridTextBoxColumn8.FormatInfo = Nothing
		Me.DataGridTextBoxColumn8.HeaderText = "Nome do Conveniado"
		Me.DataGridTextBoxColumn8.MappingName = "NomeConveniado"
		Me.DataGridTextBoxColumn8.Width = 150
		'
		'btnImprimir
		'
		Me.btnImprimir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
		Me.btnImprimir.Location = New System.Drawing.Point(248, 481)
		Me.btnImprimir.Name = "btnImprimir"
		Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
		Me.btnImprimir.TabIndex = 30
		Me.btnImprimir.Text = "&Imp."
		Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'mov_nota_abastecimento
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(525, 546)
		Me.Controls.Add(Me.btnImprimir)
		Me.Controls.Add(Me.btnNovo)
		Me.Controls.Add(Me.btnAlterar)
		Me.Controls.Add(Me.btnExcluir)
		Me.Controls.Add(Me.btnPesquisa)
		Me.Controls.Add(Me.btnSair)
		Me.Controls.Add(Me.dgDados)
		Me.Controls.Add(Me.grbDados)
		Me.Controls.Add(Me.grbMove)
		Me.Controls.Add(Me.btnOk)
		Me.Controls.Add(Me.btnCancelar)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(11, 19)
		Me.Name = "mov_nota_abastecimento"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Movimento de Notas de Abastecimento"
		Me.grbMove.ResumeLayout(False)
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grbDados.ResumeLayout(False)
		Me.grpTotalNota.ResumeLayout(False)
		CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
