Partial Class MovimentoBaixaNotaAbast
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents btnOk As System.Windows.Forms.Button
	Friend WithEvents btnSair As System.Windows.Forms.Button
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents dtgDados As DataGridTeste
	Friend WithEvents txtDataFinal As System.Windows.Forms.TextBox
	Friend WithEvents txtDataInicial As System.Windows.Forms.TextBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents btnMarcaTudo As System.Windows.Forms.Button
	Friend WithEvents btnDescmarcaTudo As System.Windows.Forms.Button
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents lblTotalQtd As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents btnFiltro As System.Windows.Forms.Button
	Friend WithEvents lblTotalBruto As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents grbMove As System.Windows.Forms.GroupBox
	Public WithEvents btnPrimeiro As System.Windows.Forms.Button
	Public WithEvents btnUltimo As System.Windows.Forms.Button
	Public WithEvents btnAnterior As System.Windows.Forms.Button
	Public WithEvents btnProximo As System.Windows.Forms.Button
	Public WithEvents btnPesquisa As System.Windows.Forms.Button
	Public WithEvents btnExcluir As System.Windows.Forms.Button
	Public WithEvents btnAlterar As System.Windows.Forms.Button
	Public WithEvents btnNovo As System.Windows.Forms.Button
	Friend WithEvents grbDados As System.Windows.Forms.GroupBox
	Public WithEvents btnCancelar As System.Windows.Forms.Button
	Friend WithEvents txtDataRecebimento As System.Windows.Forms.TextBox
	Friend WithEvents cboCliente As System.Windows.Forms.ComboBox
	Friend WithEvents cboClienteConveniado As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents lblTotalRecebido As System.Windows.Forms.Label
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents tabNota As System.Windows.Forms.TabPage
	Friend WithEvents tabRecebimento As System.Windows.Forms.TabPage
	Friend WithEvents dtgRecebimento As DataGridTeste
	Friend WithEvents lblTotalDesconto As System.Windows.Forms.Label
	Friend WithEvents lblTotalJuros As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoBaixaNotaAbast))
		Me.grbDados = New System.Windows.Forms.GroupBox
		Me.TabControl1 = New System.Windows.Forms.TabControl
		Me.tabNota = New System.Windows.Forms.TabPage
		Me.dtgDados = New DataGridTeste
		Me.tabRecebimento = New System.Windows.Forms.TabPage
		Me.dtgRecebimento = New DataGridTeste
		Me.cboClienteConveniado = New System.Windows.Forms.ComboBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.lblTotalRecebido = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.btnFiltro = New System.Windows.Forms.Button
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtDataRecebimento = New System.Windows.Forms.TextBox
		Me.cboCliente = New System.Windows.Forms.ComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.lblTotalBruto = New System.Windows.Forms.Label
		Me.lblTotalQtd = New System.Windows.Forms.Label
		Me.btnDescmarcaTudo = New System.Windows.Forms.Button
		Me.btnMarcaTudo = New System.Windows.Forms.Button
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.txtDataFinal = New System.Windows.Forms.TextBox
		Me.txtDataInicial = New System.Windows.Forms.TextBox
		Me.btnOk = New System.Windows.Forms.Button
		Me.btnSair = New System.Windows.Forms.Button
		Me.grbMove = New System.Windows.Forms.GroupBox
		Me.btnPrimeiro = New System.Windows.Forms.Button
		Me.btnUltimo = New System.Windows.Forms.Button
		Me.btnAnterior = New System.Windows.Forms.Button
		Me.btnProximo = New System.Windows.Forms.Button
		Me.btnPesquisa = New System.Windows.Forms.Button
		Me.btnExcluir = New System.Windows.Forms.Button
		Me.btnAlterar = New System.Windows.Forms.Button
		Me.btnNovo = New System.Windows.Forms.Button
		Me.btnCancelar = New System.Windows.Forms.Button
		Me.lblTotalDesconto = New System.Windows.Forms.Label
		Me.lblTotalJuros = New System.Windows.Forms.Label
		Me.grbDados.SuspendLayout()
		Me.TabControl1.SuspendLayout()
		Me.tabNota.SuspendLayout()
		CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabRecebimento.SuspendLayout()
		CType(Me.dtgRecebimento, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grbMove.SuspendLayout()
		Me.SuspendLayout()
		'
		'grbDados
		'
		Me.grbDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.grbDados.Controls.Add(Me.lblTotalJuros)
		Me.grbDados.Controls.Add(Me.lblTotalDesconto)
		Me.grbDados.Controls.Add(Me.TabControl1)
		Me.grbDados.Controls.Add(Me.cboClienteConveniado)
		Me.grbDados.Controls.Add(Me.Label2)
		Me.grbDados.Controls.Add(Me.Label9)
		Me.grbDados.Controls.Add(Me.lblTotalRecebido)
		Me.grbDados.Controls.Add(Me.Label8)
		Me.grbDados.Controls.Add(Me.Label6)
		Me.grbDados.Controls.Add(Me.btnFiltro)
		Me.grbDados.Controls.Add(Me.Label5)
		Me.grbDados.Controls.Add(Me.txtDataRecebimento)
		Me.grbDados.Controls.Add(Me.cboCliente)
		Me.grbDados.Controls.Add(Me.Label3)
		Me.grbDados.Controls.Add(Me.Label1)
		Me.grbDados.Controls.Add(Me.Label4)
		Me.grbDados.Controls.Add(Me.lblTotalBruto)
		Me.grbDados.Controls.Add(Me.lblTotalQtd)
		Me.grbDados.Controls.Add(Me.btnDescmarcaTudo)
		Me.grbDados.Controls.Add(Me.btnMarcaTudo)
		Me.grbDados.Controls.Add(Me.Label7)
		Me.grbDados.Controls.Add(Me.Label11)
		Me.grbDados.Controls.Add(Me.txtDataFinal)
		Me.grbDados.Controls.Add(Me.txtDataInicial)
		Me.grbDados.Enabled = False
		Me.grbDados.Location = New System.Drawing.Point(4, 3)
		Me.grbDados.Name = "grbDados"
		Me.grbDados.Size = New System.Drawing.Size(760, 401)
		Me.grbDados.TabIndex = 0
		Me.grbDados.TabStop = False
		'
		'TabControl1
		'
		Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.TabControl1.Controls.Add(Me.tabNota)
		Me.TabControl1.Controls.Add(Me.tabRecebimento)
		Me.TabControl1.Location = New System.Drawing.Point(4, 112)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(752, 256)
		Me.TabControl1.TabIndex = 27
		'
		'tabNota
		'
		Me.tabNota.Controls.Add(Me.dtgDados)
		Me.tabNota.Location = New System.Drawing.Point(4, 22)
		Me.tabNota.Name = "tabNota"
		Me.tabNota.Size = New System.Drawing.Size(744, 230)
		Me.tabNota.TabIndex = 0
		Me.tabNota.Text = "Notas"
		'
		'dtgDados
		'
		Me.dtgDados.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.dtgDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.dtgDados.CaptionVisible = False
		Me.dtgDados.DataMember = ""
		Me.dtgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dtgDados.Location = New System.Drawing.Point(4, 4)
		Me.dtgDados.Name = "dtgDados"
		Me.dtgDados.Size = New System.Drawing.Size(736, 224)
		Me.dtgDados.TabIndex = 14
		'
		'tabRecebimento
		'
		Me.tabRecebimento.Controls.Add(Me.dtgRecebimento)
		Me.tabRecebimento.Location = New System.Drawing.Point(4, 22)
		Me.tabRecebimento.Name = "tabRecebimento"
		Me.tabRecebimento.Size = New System.Drawing.Size(744, 230)
		Me.tabRecebimento.TabIndex = 1
		Me.tabRecebimento.Text = "Recebimento"
		'
		'dtgRecebimento
		'
		Me.dtgRecebimento.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.dtgRecebimento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.dtgRecebimento.CaptionVisible = False
		Me.dtgRecebimento.DataMember = ""
		Me.dtgRecebimento.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dtgRecebimento.Location = New System.Drawing.Point(4, 4)
		Me.dtgRecebimento.Name = "dtgRecebimento"
		Me.dtgRecebimento.Size = New System.Drawing.Size(736, 224)
		Me.dtgRecebimento.TabIndex = 15
		'
		'cboClienteConveniado
		'
		Me.cboClienteConveniado.Location = New System.Drawing.Point(176, 40)
		Me.cboClienteConveniado.Name = "cboClienteConveniado"
		Me.cboClienteConveniado.Size = New System.Drawing.Size(352, 21)
		Me.cboClienteConveniado.TabIndex = 4
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(12, 40)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(160, 17)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "&Cliente Conveniado"
		'
		'Label9
		'
		Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.Color.Blue
		Me.Label9.Location = New System.Drawing.Point(616, 376)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(56, 20)
		Me.Label9.TabIndex = 25
		Me.Label9.Text = "Recebido"
		'
		'lblTotalRecebido
		'
		Me.lblTotalRecebido.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblTotalRecebido.BackColor = System.Drawing.Color.White
		Me.lblTotalRecebido.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblTotalRecebido.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTotalRecebido.ForeColor = System.Drawing.Color.Blue
		Me.lblTotalRecebido.Location = New System.Drawing.Point(676, 372)
		Me.lblTotalRecebido.Name = "lblTotalRecebido"
		Me.lblTotalRecebido.Size = New System.Drawing.Size(78, 23)
		Me.lblTotalRecebido.TabIndex = 26
		Me.lblTotalRecebido.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label8
		'
		Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.Color.Blue
		Me.Label8.Location = New System.Drawing.Point(444, 376)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(64, 20)
		Me.Label8.TabIndex = 23
		Me.Label8.Text = "Desconto"
		'
		'Label6
		'
		Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.Color.Blue
		Me.Label6.Location = New System.Drawing.Point(300, 376)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(40, 20)
		Me.Label6.TabIndex = 21
		Me.Label6.Text = "Juros"
		'
		'btnFiltro
		'
		Me.btnFiltro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnFiltro.Image = CType(resources.GetObject("btnFiltro.Image"), System.Drawing.Image)
		Me.btnFiltro.Location = New System.Drawing.Point(628, 16)
		Me.btnFiltro.Name = "btnFiltro"
		Me.btnFiltro.Size = New System.Drawing.Size(53, 57)
		Me.btnFiltro.TabIndex = 11
		Me.btnFiltro.Text = "&Filtro"
		Me.btnFiltro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(12, 88)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(160, 20)
		Me.Label5.TabIndex = 9
		Me.Label5.Text = "Data do Recebimento"
		'
		'txtDataRecebimento
		'
		Me.txtDataRecebimento.Location = New System.Drawing.Point(176, 88)
		Me.txtDataRecebimento.MaxLength = 8
		Me.txtDataRecebimento.Name = "txtDataRecebimento"
		Me.txtDataRecebimento.Size = New System.Drawing.Size(80, 20)
		Me.txtDataRecebimento.TabIndex = 10
		Me.txtDataRecebimento.Text = ""
		'
		'cboCliente
		'
		Me.cboCliente.Location = New System.Drawing.Point(176, 16)
		Me.cboCliente.Name = "cboCliente"
		Me.cboCliente.Size = New System.Drawing.Size(352, 21)
		Me.cboCliente.TabIndex = 2
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(12, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(160, 17)
		Me.Label3.TabIndex = 1
		Me.Label3.Text = "&Cliente"
		'
		'Label1
		'
		Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.Blue
		Me.Label1.Location = New System.Drawing.Point(12, 376)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(32, 20)
		Me.Label1.TabIndex = 17
		Me.Label1.Text = "Qtd"
		'
		'Label4
		'
		Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.Blue
		Me.Label4.Location = New System.Drawing.Point(156, 376)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(40, 20)
		Me.Label4.TabIndex = 19
		Me.Label4.Text = "Bruto"
		'
		'lblTotalBruto
		'
		Me.lblTotalBruto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblTotalBruto.BackColor = System.Drawing.Color.White
		Me.lblTotalBruto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblTotalBruto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTotalBruto.ForeColor = System.Drawing.Color.Blue
		Me.lblTotalBruto.Location = New System.Drawing.Point(200, 372)
		Me.lblTotalBruto.Name = "lblTotalBruto"
		Me.lblTotalBruto.Size = New System.Drawing.Size(78, 23)
		Me.lblTotalBruto.TabIndex = 20
		Me.lblTotalBruto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lblTotalQtd
		'
		Me.lblTotalQtd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblTotalQtd.BackColor = System.Drawing.Color.White
		Me.lblTotalQtd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblTotalQtd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTotalQtd.ForeColor = System.Drawing.Color.Blue
		Me.lblTotalQtd.Location = New System.Drawing.Point(48, 372)
		Me.lblTotalQtd.Name = "lblTotalQtd"
		Me.lblTotalQtd.Size = New System.Drawing.Size(78, 23)
		Me.lblTotalQtd.TabIndex = 18
		Me.lblTotalQtd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'btnDescmarcaTudo
		'
		Me.btnDescmarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnDescmarcaTudo.Location = New System.Drawing.Point(656, 80)
		Me.btnDescmarcaTudo.Name = "btnDescmarcaTudo"
		Me.btnDescmarcaTudo.Size = New System.Drawing.Size(100, 20)
		Me.btnDescmarcaTudo.TabIndex = 13
		Me.btnDescmarcaTudo.Text = "Desmarca &Todos"
		'
		'btnMarcaTudo
		'
		Me.btnMarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnMarcaTudo.Location = New System.Drawing.Point(552, 80)
		Me.btnMarcaTudo.Name = "btnMarcaTudo"
		Me.btnMarcaTudo.Size = New System.Drawing.Size(100, 20)
		Me.btnMarcaTudo.TabIndex = 12
		Me.btnMarcaTudo.Text = "&Marca Todos"
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(364, 64)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(84, 20)
		Me.Label7.TabIndex = 7
		Me.Label7.Text = "Data &Final"
		'
		'Label11
		'
		Me.Label11.Location = New System.Drawing.Point(12, 64)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(160, 20)
		Me.Label11.TabIndex = 5
		Me.Label11.Text = "&Data Inicial"
		'
		'txtDataFinal
		'
		Me.txtDataFinal.Location = New System.Drawing.Point(448, 64)
		Me.txtDataFinal.MaxLength = 8
		Me.txtDataFinal.Name = "txtDataFinal"
		Me.txtDataFinal.Size = New System.Drawing.Size(80, 20)
		Me.txtDataFinal.TabIndex = 8
		Me.txtDataFinal.Text = ""
		'
		'txtDataInicial
		'
		Me.txtDataInicial.Location = New System.Drawing.Point(176, 64)
		Me.txtDataInicial.MaxLength = 8
		Me.txtDataInicial.Name = "txtDataInicial"
		Me.txtDataInicial.Size = New System.Drawing.Size(80, 20)
		Me.txtDataInicial.TabIndex = 6
		Me.txtDataInicial.Text = ""
		'
		'btnOk
		'
		Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		Me.btnOk.Location = New System.Drawing.Point(648, 412)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.Size = New System.Drawing.Size(53, 57)
		Me.btnOk.TabIndex = 27
		Me.btnOk.Text = "&OK"
		Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'btnSair
		'
		Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(248, 412)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.Size = New System.Drawing.Size(53, 57)
		Me.btnSair.TabIndex = 33
		Me.btnSair.Text = "&Sair"
		Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
		Me.grbMove.Location = New System.Drawing.Point(616, 404)
		Me.grbMove.Name = "grbMove"
		Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grbMove.Size = New System.Drawing.Size(145, 65)
		Me.grbMove.TabIndex = 34
		Me.grbMove.TabStop = False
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
		Me.btnPrimeiro.TabIndex = 35
		Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
		Me.btnUltimo.TabIndex = 38
		Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
		Me.btnAnterior.TabIndex = 36
		Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
		Me.btnProximo.TabIndex = 37
		Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'btnPesquisa
		'
		Me.btnPesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
		Me.btnPesquisa.Location = New System.Drawing.Point(188, 412)
		Me.btnPesquisa.Name = "btnPesquisa"
		Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
		Me.btnPesquisa.TabIndex = 32
		Me.btnPesquisa.Text = "&Pesq."
		Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'btnExcluir
		'
		Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
		Me.btnExcluir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnExcluir.Location = New System.Drawing.Point(128, 412)
		Me.btnExcluir.Name = "btnExcluir"
		Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
		Me.btnExcluir.TabIndex = 31
		Me.btnExcluir.Text = "&Estorna"
		Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'btnAlterar
		'
		Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
		Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
		Me.btnAlterar.Location = New System.Drawing.Point(68, 412)
		Me.btnAlterar.Name = "btnAlterar"
		Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
		Me.btnAlterar.TabIndex = 30
		Me.btnAlterar.Text = "&Alterar"
		Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'btnNovo
		'
		Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
		Me.btnNovo.Location = New System.Drawing.Point(8, 412)
		Me.btnNovo.Name = "btnNovo"
		Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnNovo.Size = New System.Drawing.Size(53, 57)
		Me.btnNovo.TabIndex = 29
		Me.btnNovo.Text = "&Novo"
		Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'btnCancelar
		'
		Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
		Me.btnCancelar.Location = New System.Drawing.Point(708, 412)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
		Me.btnCancelar.TabIndex = 28
		Me.btnCancelar.Text = "&Cancelar"
		Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'lblTotalDesconto
		'
		Me.lblTotalDesconto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblTotalDesconto.BackColor = System.Drawing.Color.White
		Me.lblTotalDesconto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblTotalDesconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTotalDesconto.ForeColor = System.Drawing.Color.Blue
		Me.lblTotalDesconto.Location = New System.Drawing.Point(512, 372)
		Me.lblTotalDesconto.Name = "lblTotalDesconto"
		Me.lblTotalDesconto.Size = New System.Drawing.Size(78, 23)
		Me.lblTotalDesconto.TabIndex = 28
		Me.lblTotalDesconto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lblTotalJuros
		'
		Me.lblTotalJuros.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblTotalJuros.BackColor = System.Drawing.Color.White
		Me.lblTotalJuros.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblTotalJuros.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTotalJuros.ForeColor = System.Drawing.Color.Blue
		Me.lblTotalJuros.Location = New System.Drawing.Point(344, 372)
		Me.lblTotalJuros.Name = "lblTotalJuros"
		Me.lblTotalJuros.Size = New System.Drawing.Size(78, 23)
		Me.lblTotalJuros.TabIndex = 29
		Me.lblTotalJuros.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'MovimentoBaixaNotaAbast
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(768, 478)
		Me.Controls.Add(Me.btnPesquisa)
		Me.Controls.Add(Me.btnExcluir)
		Me.Controls.Add(Me.btnAlterar)
		Me.Controls.Add(Me.btnNovo)
		Me.Controls.Add(Me.grbMove)
		Me.Controls.Add(Me.btnSair)
		Me.Controls.Add(Me.grbDados)
		Me.Controls.Add(Me.btnOk)
		Me.Controls.Add(Me.btnCancelar)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "MovimentoBaixaNotaAbast"
		Me.Text = "Recebimento de Notas de Abastecimento"
		Me.grbDados.ResumeLayout(False)
		Me.TabControl1.ResumeLayout(False)
		Me.tabNota.ResumeLayout(False)
		CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabRecebimento.ResumeLayout(False)
		CType(Me.dtgRecebimento, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grbMove.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
End Class
