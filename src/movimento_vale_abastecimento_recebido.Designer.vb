<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class movimento_vale_abastecimento_recebido
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler MyBase.KeyDown, AddressOf movimento_vale_abastecimento_emitido_KeyDown
	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmd_novo As System.Windows.Forms.Button
	Public WithEvents cmd_alterar As System.Windows.Forms.Button
	Public WithEvents cmd_excluir As System.Windows.Forms.Button
	Public WithEvents cmd_pesquisa As System.Windows.Forms.Button
	Public WithEvents cmd_sair As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents frm_dados As System.Windows.Forms.GroupBox
	Public WithEvents cmd_proximo As System.Windows.Forms.Button
	Public WithEvents cmd_anterior As System.Windows.Forms.Button
	Public WithEvents cmd_ultimo As System.Windows.Forms.Button
	Public WithEvents cmd_primeiro As System.Windows.Forms.Button
	Public WithEvents frm_move As System.Windows.Forms.GroupBox
	Public WithEvents cmd_cancelar As System.Windows.Forms.Button
	Public WithEvents cmd_ok As System.Windows.Forms.Button
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents frmDados2 As System.Windows.Forms.GroupBox
	Public WithEvents cboPeriodoRecebimento As System.Windows.Forms.ComboBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents txtNumero As System.Windows.Forms.TextBox
	Public WithEvents _Label3_1 As System.Windows.Forms.Label
	Friend WithEvents lblPeriodo As System.Windows.Forms.Label
	Friend WithEvents lblTipoMovimento As System.Windows.Forms.Label
	Friend WithEvents lblValor As System.Windows.Forms.Label
	Friend WithEvents lblFuncionario As System.Windows.Forms.Label
	Friend WithEvents lblCodigoFuncionario As System.Windows.Forms.Label
	Friend WithEvents lblData As System.Windows.Forms.Label
	Public WithEvents cboTipoMovimento As System.Windows.Forms.ComboBox
	Friend WithEvents txtDataRecebimento As System.Windows.Forms.TextBox
	Friend WithEvents lblIlha As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents cboIlhaRecebimento As System.Windows.Forms.ComboBox
	Public WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents grpbOrigemDocumento As System.Windows.Forms.GroupBox
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label15 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label16 As System.Windows.Forms.Label
	Public WithEvents Label17 As System.Windows.Forms.Label
	Public WithEvents Label18 As System.Windows.Forms.Label
	Public WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents lblDocumentoOrigem As System.Windows.Forms.Label
	Friend WithEvents lblNumeroOrigem As System.Windows.Forms.Label
	Friend WithEvents lblValorOrigem As System.Windows.Forms.Label
	Friend WithEvents lblEmitenteOrigem As System.Windows.Forms.Label
	Friend WithEvents lblMotorista As System.Windows.Forms.Label
	Friend WithEvents lblNominal As System.Windows.Forms.Label
	Friend WithEvents lblVeiculo As System.Windows.Forms.Label
	Friend WithEvents lblPlacaLetra As System.Windows.Forms.Label
	Friend WithEvents lblPlacaNumero As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(movimento_vale_abastecimento_recebido))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmd_novo = New System.Windows.Forms.Button
		Me.cmd_alterar = New System.Windows.Forms.Button
		Me.cmd_excluir = New System.Windows.Forms.Button
		Me.cmd_pesquisa = New System.Windows.Forms.Button
		Me.cmd_sair = New System.Windows.Forms.Button
		Me.cmd_proximo = New System.Windows.Forms.Button
		Me.cmd_anterior = New System.Windows.Forms.Button
		Me.cmd_ultimo = New System.Windows.Forms.Button
		Me.cmd_primeiro = New System.Windows.Forms.Button
		Me.cmd_cancelar = New System.Windows.Forms.Button
		Me.cmd_ok = New System.Windows.Forms.Button
		Me.frm_dados = New System.Windows.Forms.GroupBox
		Me.grpbOrigemDocumento = New System.Windows.Forms.GroupBox
		Me.lblPlacaNumero = New System.Windows.Forms.Label
		Me.lblVeiculo = New System.Windows.Forms.Label
		Me.lblNominal = New System.Windows.Forms.Label
		Me.lblMotorista = New System.Windows.Forms.Label
		Me.lblEmitenteOrigem = New System.Windows.Forms.Label
		Me.lblValorOrigem = New System.Windows.Forms.Label
		Me.lblNumeroOrigem = New System.Windows.Forms.Label
		Me.lblDocumentoOrigem = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.Label18 = New System.Windows.Forms.Label
		Me.Label19 = New System.Windows.Forms.Label
		Me.lblPlacaLetra = New System.Windows.Forms.Label
		Me.lblIlha = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.lblFuncionario = New System.Windows.Forms.Label
		Me.lblCodigoFuncionario = New System.Windows.Forms.Label
		Me.lblValor = New System.Windows.Forms.Label
		Me.lblTipoMovimento = New System.Windows.Forms.Label
		Me.lblPeriodo = New System.Windows.Forms.Label
		Me.lblData = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.frm_move = New System.Windows.Forms.GroupBox
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.frmDados2 = New System.Windows.Forms.GroupBox
		Me.cboIlhaRecebimento = New System.Windows.Forms.ComboBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.txtDataRecebimento = New System.Windows.Forms.TextBox
		Me.cboTipoMovimento = New System.Windows.Forms.ComboBox
		Me.txtNumero = New System.Windows.Forms.TextBox
		Me._Label3_1 = New System.Windows.Forms.Label
		Me.cboPeriodoRecebimento = New System.Windows.Forms.ComboBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.frm_dados.SuspendLayout()
		Me.grpbOrigemDocumento.SuspendLayout()
		Me.frm_move.SuspendLayout()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frmDados2.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmd_novo
		'
		Me.cmd_novo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmd_novo.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_novo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_novo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Image)
		Me.cmd_novo.Location = New System.Drawing.Point(4, 304)
		Me.cmd_novo.Name = "cmd_novo"
		Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
		Me.cmd_novo.TabIndex = 37
		Me.cmd_novo.Text = "&Novo"
		Me.cmd_novo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_novo, "Cria um novo registro.")
		'
		'cmd_alterar
		'
		Me.cmd_alterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmd_alterar.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_alterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_alterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_alterar.Image = CType(resources.GetObject("cmd_alterar.Image"), System.Drawing.Image)
		Me.cmd_alterar.Location = New System.Drawing.Point(64, 304)
		Me.cmd_alterar.Name = "cmd_alterar"
		Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
		Me.cmd_alterar.TabIndex = 38
		Me.cmd_alterar.Text = "&Alterar"
		Me.cmd_alterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_alterar, "Altera o registro atual.")
		'
		'cmd_excluir
		'
		Me.cmd_excluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmd_excluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_excluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_excluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_excluir.Image = CType(resources.GetObject("cmd_excluir.Image"), System.Drawing.Image)
		Me.cmd_excluir.Location = New System.Drawing.Point(124, 304)
		Me.cmd_excluir.Name = "cmd_excluir"
		Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
		Me.cmd_excluir.TabIndex = 39
		Me.cmd_excluir.Text = "&Excluir"
		Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
		'
		'cmd_pesquisa
		'
		Me.cmd_pesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmd_pesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_pesquisa.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_pesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_pesquisa.Image = CType(resources.GetObject("cmd_pesquisa.Image"), System.Drawing.Image)
		Me.cmd_pesquisa.Location = New System.Drawing.Point(184, 304)
		Me.cmd_pesquisa.Name = "cmd_pesquisa"
		Me.cmd_pesquisa.Size = New System.Drawing.Size(53, 57)
		Me.cmd_pesquisa.TabIndex = 40
		Me.cmd_pesquisa.Text = "&Pesq."
		Me.cmd_pesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_pesquisa, "Pesquisa um registro específico.")
		'
		'cmd_sair
		'
		Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Image)
		Me.cmd_sair.Location = New System.Drawing.Point(244, 304)
		Me.cmd_sair.Name = "cmd_sair"
		Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
		Me.cmd_sair.TabIndex = 41
		Me.cmd_sair.Text = "&Sair"
		Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
		'
		'cmd_proximo
		'
		Me.cmd_proximo.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_proximo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_proximo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_proximo.Image = CType(resources.GetObject("cmd_proximo.Image"), System.Drawing.Image)
		Me.cmd_proximo.Location = New System.Drawing.Point(80, 16)
		Me.cmd_proximo.Name = "cmd_proximo"
		Me.cmd_proximo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_proximo.Size = New System.Drawing.Size(25, 41)
		Me.cmd_proximo.TabIndex = 45
		Me.cmd_proximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_proximo, "Vai para o próximo registro.")
		'
		'cmd_anterior
		'
		Me.cmd_anterior.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_anterior.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_anterior.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_anterior.Image = CType(resources.GetObject("cmd_anterior.Image"), System.Drawing.Image)
		Me.cmd_anterior.Location = New System.Drawing.Point(40, 16)
		Me.cmd_anterior.Name = "cmd_anterior"
		Me.cmd_anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_anterior.Size = New System.Drawing.Size(25, 41)
		Me.cmd_anterior.TabIndex = 44
		Me.cmd_anterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_anterior, "Vai para o registro anterior.")
		'
		'cmd_ultimo
		'
		Me.cmd_ultimo.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_ultimo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_ultimo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_ultimo.Image = CType(resources.GetObject("cmd_ultimo.Image"), System.Drawing.Image)
		Me.cmd_ultimo.Location = New System.Drawing.Point(112, 16)
		Me.cmd_ultimo.Name = "cmd_ultimo"
		Me.cmd_ultimo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_ultimo.Size = New System.Drawing.Size(25, 41)
		Me.cmd_ultimo.TabIndex = 46
		Me.cmd_ultimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_ultimo, "Vai para o último registro.")
		'
		'cmd_primeiro
		'
		Me.cmd_primeiro.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_primeiro.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_primeiro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_primeiro.Image = CType(resources.GetObject("cmd_primeiro.Image"), System.Drawing.Image)
		Me.cmd_primeiro.Location = New System.Drawing.Point(8, 16)
		Me.cmd_primeiro.Name = "cmd_primeiro"
		Me.cmd_primeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_primeiro.Size = New System.Drawing.Size(25, 41)
		Me.cmd_primeiro.TabIndex = 43
		Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_primeiro, "Vai para o primeiro registro.")
		'
		'cmd_cancelar
		'
		Me.cmd_cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Image)
		Me.cmd_cancelar.Location = New System.Drawing.Point(607, 304)
		Me.cmd_cancelar.Name = "cmd_cancelar"
		Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
		Me.cmd_cancelar.TabIndex = 36
		Me.cmd_cancelar.Text = "&Cancelar"
		Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
		'
		'cmd_ok
		'
		Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Image)
		Me.cmd_ok.Location = New System.Drawing.Point(547, 304)
		Me.cmd_ok.Name = "cmd_ok"
		Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
		Me.cmd_ok.TabIndex = 35
		Me.cmd_ok.Text = "&Ok"
		Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
		'
		'frm_dados
		'
		Me.frm_dados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
		Me.frm_dados.Controls.Add(Me.grpbOrigemDocumento)
		Me.frm_dados.Controls.Add(Me.lblIlha)
		Me.frm_dados.Controls.Add(Me.Label12)
		Me.frm_dados.Controls.Add(Me.lblFuncionario)
		Me.frm_dados.Controls.Add(Me.lblCodigoFuncionario)
		Me.frm_dados.Controls.Add(Me.lblValor)
		Me.frm_dados.Controls.Add(Me.lblTipoMovimento)
		Me.frm_dados.Controls.Add(Me.lblPeriodo)
		Me.frm_dados.Controls.Add(Me.lblData)
		Me.frm_dados.Controls.Add(Me.Label1)
		Me.frm_dados.Controls.Add(Me.Label7)
		Me.frm_dados.Controls.Add(Me.Label6)
		Me.frm_dados.Controls.Add(Me.Label4)
		Me.frm_dados.Controls.Add(Me.Label5)
		Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm_dados.Location = New System.Drawing.Point(4, 4)
		Me.frm_dados.Name = "frm_dados"
		Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_dados.Size = New System.Drawing.Size(656, 224)
		Me.frm_dados.TabIndex = 0
		Me.frm_dados.TabStop = False
		Me.frm_dados.Text = "Dados da Emissão"
		'
		'grpbOrigemDocumento
		'
		Me.grpbOrigemDocumento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grpbOrigemDocumento.Controls.Add(Me.lblPlacaNumero)
		Me.grpbOrigemDocumento.Controls.Add(Me.lblVeiculo)
		Me.grpbOrigemDocumento.Controls.Add(Me.lblNominal)
		Me.grpbOrigemDocumento.Controls.Add(Me.lblMotorista)
		Me.grpbOrigemDocumento.Controls.Add(Me.lblEmitenteOrigem)
		Me.grpbOrigemDocumento.Controls.Add(Me.lblValorOrigem)
		Me.grpbOrigemDocumento.Controls.Add(Me.lblNumeroOrigem)
		Me.grpbOrigemDocumento.Controls.Add(Me.lblDocumentoOrigem)
		Me.grpbOrigemDocumento.Controls.Add(Me.Label14)
		Me.grpbOrigemDocumento.Controls.Add(Me.Label15)
		Me.grpbOrigemDocumento.Controls.Add(Me.Label2)
		Me.grpbOrigemDocumento.Controls.Add(Me.Label13)
		Me.grpbOrigemDocumento.Controls.Add(Me.Label16)
		Me.grpbOrigemDocumento.Controls.Add(Me.Label17)
		Me.grpbOrigemDocumento.Controls.Add(Me.Label18)
		Me.grpbOrigemDocumento.Controls.Add(Me.Label19)
		Me.grpbOrigemDocumento.Controls.Add(Me.lblPlacaLetra)
		Me.grpbOrigemDocumento.Location = New System.Drawing.Point(4, 80)
		Me.grpbOrigemDocumento.Name = "grpbOrigemDocumento"
		Me.grpbOrigemDocumento.Size = New System.Drawing.Size(648, 140)
		Me.grpbOrigemDocumento.TabIndex = 14
		Me.grpbOrigemDocumento.TabStop = False
		Me.grpbOrigemDocumento.Text = "Identificação do Documento de Origem"
		'
		'lblPlacaNumero
		'
		Me.lblPlacaNumero.BackColor = System.Drawing.SystemColors.Window
		Me.lblPlacaNumero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPlacaNumero.Location = New System.Drawing.Point(604, 116)
		Me.lblPlacaNumero.Name = "lblPlacaNumero"
		Me.lblPlacaNumero.Size = New System.Drawing.Size(36, 18)
		Me.lblPlacaNumero.TabIndex = 31
		'
		'lblVeiculo
		'
		Me.lblVeiculo.BackColor = System.Drawing.SystemColors.Window
		Me.lblVeiculo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblVeiculo.Location = New System.Drawing.Point(126, 116)
		Me.lblVeiculo.Name = "lblVeiculo"
		Me.lblVeiculo.Size = New System.Drawing.Size(180, 18)
		Me.lblVeiculo.TabIndex = 28
		'
		'lblNominal
		'
		Me.lblNominal.BackColor = System.Drawing.SystemColors.Window
		Me.lblNominal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblNominal.Location = New System.Drawing.Point(126, 96)
		Me.lblNominal.Name = "lblNominal"
		Me.lblNominal.Size = New System.Drawing.Size(344, 18)
		Me.lblNominal.TabIndex = 26
		'
		'lblMotorista
		'
		Me.lblMotorista.BackColor = System.Drawing.SystemColors.Window
		Me.lblMotorista.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMotorista.Location = New System.Drawing.Point(126, 76)
		Me.lblMotorista.Name = "lblMotorista"
		Me.lblMotorista.Size = New System.Drawing.Size(344, 18)
		Me.lblMotorista.TabIndex = 24
		'
		'lblEmitenteOrigem
		'
		Me.lblEmitenteOrigem.BackColor = System.Drawing.SystemColors.Window
		Me.lblEmitenteOrigem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblEmitenteOrigem.Location = New System.Drawing.Point(126, 56)
		Me.lblEmitenteOrigem.Name = "lblEmitenteOrigem"
		Me.lblEmitenteOrigem.Size = New System.Drawing.Size(344, 18)
		Me.lblEmitenteOrigem.TabIndex = 22
		'
		'lblValorOrigem
		'
		Me.lblValorOrigem.BackColor = System.Drawing.SystemColors.Window
		Me.lblValorOrigem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblValorOrigem.Location = New System.Drawing.Point(568, 36)
		Me.lblValorOrigem.Name = "lblValorOrigem"
		Me.lblValorOrigem.Size = New System.Drawing.Size(72, 18)
		Me.lblValorOrigem.TabIndex = 20
		'
		'lblNumeroOrigem
		'
		Me.lblNumeroOrigem.BackColor = System.Drawing.SystemColors.Window
		Me.lblNumeroOrigem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblNumeroOrigem.Location = New System.Drawing.Point(126, 36)
		Me.lblNumeroOrigem.Name = "lblNumeroOrigem"
		Me.lblNumeroOrigem.Size = New System.Drawing.Size(92, 18)
		Me.lblNumeroOrigem.TabIndex = 18
		'
		'lblDocumentoOrigem
		'
		Me.lblDocumentoOrigem.BackColor = System.Drawing.SystemColors.Window
		Me.lblDocumentoOrigem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblDocumentoOrigem.Location = New System.Drawing.Point(126, 16)
		Me.lblDocumentoOrigem.Name = "lblDocumentoOrigem"
		Me.lblDocumentoOrigem.Size = New System.Drawing.Size(260, 18)
		Me.lblDocumentoOrigem.TabIndex = 16
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(484, 116)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(80, 18)
		Me.Label14.TabIndex = 29
		Me.Label14.Text = "Placa Veículo"
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(4, 116)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(120, 18)
		Me.Label15.TabIndex = 27
		Me.Label15.Text = "Nome do Veículo"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(4, 96)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(120, 18)
		Me.Label2.TabIndex = 25
		Me.Label2.Text = "Nominal à"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(4, 76)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(120, 18)
		Me.Label13.TabIndex = 23
		Me.Label13.Text = "Nome do Motorista"
		'
		'Label16
		'
		Me.Label16.BackColor = System.Drawing.SystemColors.Control
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(440, 36)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(124, 18)
		Me.Label16.TabIndex = 19
		Me.Label16.Text = "Valor Doc.de Origem"
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.SystemColors.Control
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Location = New System.Drawing.Point(4, 56)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(120, 18)
		Me.Label17.TabIndex = 21
		Me.Label17.Text = "Nome do Emitente"
		'
		'Label18
		'
		Me.Label18.BackColor = System.Drawing.SystemColors.Control
		Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label18.Location = New System.Drawing.Point(4, 36)
		Me.Label18.Name = "Label18"
		Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label18.Size = New System.Drawing.Size(120, 18)
		Me.Label18.TabIndex = 17
		Me.Label18.Text = "Número do documento"
		'
		'Label19
		'
		Me.Label19.BackColor = System.Drawing.SystemColors.Control
		Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label19.Location = New System.Drawing.Point(4, 16)
		Me.Label19.Name = "Label19"
		Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label19.Size = New System.Drawing.Size(120, 18)
		Me.Label19.TabIndex = 15
		Me.Label19.Text = "Tipo de documento"
		'
		'lblPlacaLetra
		'
		Me.lblPlacaLetra.BackColor = System.Drawing.SystemColors.Window
		Me.lblPlacaLetra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPlacaLetra.Location = New System.Drawing.Point(568, 116)
		Me.lblPlacaLetra.Name = "lblPlacaLetra"
		Me.lblPlacaLetra.Size = New System.Drawing.Size(36, 18)
		Me.lblPlacaLetra.TabIndex = 30
		'
		'lblIlha
		'
		Me.lblIlha.BackColor = System.Drawing.SystemColors.Window
		Me.lblIlha.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblIlha.Location = New System.Drawing.Point(572, 32)
		Me.lblIlha.Name = "lblIlha"
		Me.lblIlha.Size = New System.Drawing.Size(33, 18)
		Me.lblIlha.TabIndex = 8
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(488, 32)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(80, 18)
		Me.Label12.TabIndex = 7
		Me.Label12.Text = "Ilha"
		'
		'lblFuncionario
		'
		Me.lblFuncionario.BackColor = System.Drawing.SystemColors.Window
		Me.lblFuncionario.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFuncionario.Location = New System.Drawing.Point(168, 56)
		Me.lblFuncionario.Name = "lblFuncionario"
		Me.lblFuncionario.Size = New System.Drawing.Size(308, 18)
		Me.lblFuncionario.TabIndex = 11
		'
		'lblCodigoFuncionario
		'
		Me.lblCodigoFuncionario.BackColor = System.Drawing.SystemColors.Window
		Me.lblCodigoFuncionario.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblCodigoFuncionario.Location = New System.Drawing.Point(130, 56)
		Me.lblCodigoFuncionario.Name = "lblCodigoFuncionario"
		Me.lblCodigoFuncionario.Size = New System.Drawing.Size(33, 18)
		Me.lblCodigoFuncionario.TabIndex = 10
		'
		'lblValor
		'
		Me.lblValor.BackColor = System.Drawing.SystemColors.Window
		Me.lblValor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblValor.Location = New System.Drawing.Point(572, 52)
		Me.lblValor.Name = "lblValor"
		Me.lblValor.Size = New System.Drawing.Size(73, 18)
		Me.lblValor.TabIndex = 13
		'
		'lblTipoMovimento
		'
		Me.lblTipoMovimento.BackColor = System.Drawing.SystemColors.Window
		Me.lblTipoMovimento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTipoMovimento.Location = New System.Drawing.Point(130, 36)
		Me.lblTipoMovimento.Name = "lblTipoMovimento"
		Me.lblTipoMovimento.Size = New System.Drawing.Size(280, 18)
		Me.lblTipoMovimento.TabIndex = 6
		'
		'lblPeriodo
		'
		Me.lblPeriodo.BackColor = System.Drawing.SystemColors.Window
		Me.lblPeriodo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPeriodo.Location = New System.Drawing.Point(572, 12)
		Me.lblPeriodo.Name = "lblPeriodo"
		Me.lblPeriodo.Size = New System.Drawing.Size(33, 18)
		Me.lblPeriodo.TabIndex = 4
		'
		'lblData
		'
		Me.lblData.BackColor = System.Drawing.SystemColors.Window
		Me.lblData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblData.Location = New System.Drawing.Point(130, 16)
		Me.lblData.Name = "lblData"
		Me.lblData.Size = New System.Drawing.Size(73, 18)
		Me.lblData.TabIndex = 2
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 56)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(120, 18)
		Me.Label1.TabIndex = 9
		Me.Label1.Text = "Funcionário"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(488, 52)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(80, 18)
		Me.Label7.TabIndex = 12
		Me.Label7.Text = "Valor"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(488, 12)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(80, 18)
		Me.Label6.TabIndex = 3
		Me.Label6.Text = "Período"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 36)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(120, 18)
		Me.Label4.TabIndex = 5
		Me.Label4.Text = "Tipo do Movimento"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(120, 18)
		Me.Label5.TabIndex = 1
		Me.Label5.Text = "Data"
		'
		'frm_move
		'
		Me.frm_move.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.frm_move.BackColor = System.Drawing.SystemColors.Control
		Me.frm_move.Controls.Add(Me.cmd_proximo)
		Me.frm_move.Controls.Add(Me.cmd_anterior)
		Me.frm_move.Controls.Add(Me.cmd_ultimo)
		Me.frm_move.Controls.Add(Me.cmd_primeiro)
		Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm_move.Location = New System.Drawing.Point(515, 296)
		Me.frm_move.Name = "frm_move"
		Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_move.Size = New System.Drawing.Size(145, 65)
		Me.frm_move.TabIndex = 42
		Me.frm_move.TabStop = False
		'
		'frmDados2
		'
		Me.frmDados2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.frmDados2.Controls.Add(Me.cboIlhaRecebimento)
		Me.frmDados2.Controls.Add(Me.Label11)
		Me.frmDados2.Controls.Add(Me.txtDataRecebimento)
		Me.frmDados2.Controls.Add(Me.cboTipoMovimento)
		Me.frmDados2.Controls.Add(Me.txtNumero)
		Me.frmDados2.Controls.Add(Me._Label3_1)
		Me.frmDados2.Controls.Add(Me.cboPeriodoRecebimento)
		Me.frmDados2.Controls.Add(Me.Label8)
		Me.frmDados2.Controls.Add(Me.Label9)
		Me.frmDados2.Controls.Add(Me.Label10)
		Me.frmDados2.Enabled = False
		Me.frmDados2.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.frmDados2.Location = New System.Drawing.Point(4, 228)
		Me.frmDados2.Name = "frmDados2"
		Me.frmDados2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmDados2.Size = New System.Drawing.Size(656, 72)
		Me.frmDados2.TabIndex = 32
		Me.frmDados2.TabStop = False
		Me.frmDados2.Text = "Dados do Recebimento"
		'
		'cboIlhaRecebimento
		'
		Me.cboIlhaRecebimento.BackColor = System.Drawing.SystemColors.Window
		Me.cboIlhaRecebimento.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboIlhaRecebimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboIlhaRecebimento.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboIlhaRecebimento.Location = New System.Drawing.Point(576, 40)
		Me.cboIlhaRecebimento.Name = "cboIlhaRecebimento"
		Me.cboIlhaRecebimento.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboIlhaRecebimento.Size = New System.Drawing.Size(40, 21)
		Me.cboIlhaRecebimento.TabIndex = 42
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(488, 40)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(84, 17)
		Me.Label11.TabIndex = 41
		Me.Label11.Text = "Il&ha"
		'
		'txtDataRecebimento
		'
		Me.txtDataRecebimento.BackColor = System.Drawing.Color.White
		Me.txtDataRecebimento.Location = New System.Drawing.Point(384, 16)
		Me.txtDataRecebimento.MaxLength = 10
		Me.txtDataRecebimento.Name = "txtDataRecebimento"
		Me.txtDataRecebimento.Size = New System.Drawing.Size(92, 20)
		Me.txtDataRecebimento.TabIndex = 36
		Me.txtDataRecebimento.Text = ""
		'
		'cboTipoMovimento
		'
		Me.cboTipoMovimento.BackColor = System.Drawing.SystemColors.Window
		Me.cboTipoMovimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTipoMovimento.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTipoMovimento.Location = New System.Drawing.Point(132, 40)
		Me.cboTipoMovimento.Name = "cboTipoMovimento"
		Me.cboTipoMovimento.Size = New System.Drawing.Size(344, 21)
		Me.cboTipoMovimento.TabIndex = 40
		'
		'txtNumero
		'
		Me.txtNumero.AcceptsReturn = True
		Me.txtNumero.AutoSize = False
		Me.txtNumero.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumero.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumero.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumero.Location = New System.Drawing.Point(132, 16)
		Me.txtNumero.MaxLength = 13
		Me.txtNumero.Name = "txtNumero"
		Me.txtNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumero.Size = New System.Drawing.Size(73, 19)
		Me.txtNumero.TabIndex = 34
		Me.txtNumero.Text = ""
		'
		'_Label3_1
		'
		Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_1.Location = New System.Drawing.Point(8, 16)
		Me._Label3_1.Name = "_Label3_1"
		Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_1.Size = New System.Drawing.Size(120, 17)
		Me._Label3_1.TabIndex = 33
		Me._Label3_1.Text = "&Número Documento"
		'
		'cboPeriodoRecebimento
		'
		Me.cboPeriodoRecebimento.BackColor = System.Drawing.SystemColors.Window
		Me.cboPeriodoRecebimento.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPeriodoRecebimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPeriodoRecebimento.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPeriodoRecebimento.Location = New System.Drawing.Point(576, 16)
		Me.cboPeriodoRecebimento.Name = "cboPeriodoRecebimento"
		Me.cboPeriodoRecebimento.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPeriodoRecebimento.Size = New System.Drawing.Size(33, 21)
		Me.cboPeriodoRecebimento.TabIndex = 38
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(488, 16)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(84, 17)
		Me.Label8.TabIndex = 37
		Me.Label8.Text = "&Período"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(8, 40)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(120, 17)
		Me.Label9.TabIndex = 39
		Me.Label9.Text = "&Tipo do Movimento"
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(264, 16)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(116, 17)
		Me.Label10.TabIndex = 35
		Me.Label10.Text = "&Data do recebimento"
		'
		'movimento_vale_abastecimento_recebido
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cmd_sair
		Me.ClientSize = New System.Drawing.Size(664, 366)
		Me.Controls.Add(Me.cmd_novo)
		Me.Controls.Add(Me.cmd_alterar)
		Me.Controls.Add(Me.cmd_excluir)
		Me.Controls.Add(Me.cmd_pesquisa)
		Me.Controls.Add(Me.cmd_sair)
		Me.Controls.Add(Me.frm_dados)
		Me.Controls.Add(Me.frmDados2)
		Me.Controls.Add(Me.frm_move)
		Me.Controls.Add(Me.cmd_cancelar)
		Me.Controls.Add(Me.cmd_ok)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(8, 129)
		Me.Name = "movimento_vale_abastecimento_recebido"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Movimento de Vale Abastecimento Recebido"
		Me.frm_dados.ResumeLayout(False)
		Me.grpbOrigemDocumento.ResumeLayout(False)
		Me.frm_move.ResumeLayout(False)
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frmDados2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
