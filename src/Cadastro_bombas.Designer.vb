Partial Class cadastro_bomba
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_bomba))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btnSair = New System.Windows.Forms.Button
		Me.btnExcluir = New System.Windows.Forms.Button
		Me.btnAlterar = New System.Windows.Forms.Button
		Me.btnNovo = New System.Windows.Forms.Button
		Me.btnPrimeiro = New System.Windows.Forms.Button
		Me.btnUltimo = New System.Windows.Forms.Button
		Me.btnAnterior = New System.Windows.Forms.Button
		Me.btnProximo = New System.Windows.Forms.Button
		Me.btnCancelar = New System.Windows.Forms.Button
		Me.btnOk = New System.Windows.Forms.Button
		Me.MSCommAutomacao = New AxMSCommLib.AxMSComm
		Me.TimerAutomacao = New System.Windows.Forms.Timer(components)
		Me.grpbDados = New System.Windows.Forms.GroupBox
		Me.txtLadoFisicoPA = New System.Windows.Forms.TextBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.txtPontoAtendimentoBomba = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.txtLadoFisicoBico = New System.Windows.Forms.TextBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.txtNumeroFisicoBico = New System.Windows.Forms.TextBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.txtNumeroFisicoBomba = New System.Windows.Forms.TextBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.txtNumeroSerie = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.cboProduto = New System.Windows.Forms.ComboBox
		Me.cboCombustivel = New System.Windows.Forms.ComboBox
		Me.cboTipoPreco = New System.Windows.Forms.ComboBox
		Me.txtNumeroIlha = New System.Windows.Forms.TextBox
		Me.txtTanque = New System.Windows.Forms.TextBox
		Me.txtVenda = New System.Windows.Forms.TextBox
		Me.txtCusto = New System.Windows.Forms.TextBox
		Me.txtCodigo = New System.Windows.Forms.TextBox
		Me.Label7 = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me._Label1_1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.grpbMove = New System.Windows.Forms.GroupBox
		Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		CType(Me.MSCommAutomacao, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpbDados.SuspendLayout()
		Me.grpbMove.SuspendLayout()
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnSair
		'
		Me.btnSair.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnSair.BackColor = System.Drawing.SystemColors.Control
		Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(188, 345)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSair.Size = New System.Drawing.Size(53, 57)
		Me.btnSair.TabIndex = 22
		Me.btnSair.Text = "&Sair"
		Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
		'
		'btnExcluir
		'
		Me.btnExcluir.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
		Me.btnExcluir.Location = New System.Drawing.Point(128, 345)
		Me.btnExcluir.Name = "btnExcluir"
		Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
		Me.btnExcluir.TabIndex = 21
		Me.btnExcluir.Text = "&Excluir"
		Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
		'
		'btnAlterar
		'
		Me.btnAlterar.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
		Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
		Me.btnAlterar.Location = New System.Drawing.Point(68, 345)
		Me.btnAlterar.Name = "btnAlterar"
		Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
		Me.btnAlterar.TabIndex = 20
		Me.btnAlterar.Text = "&Alterar"
		Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
		'
		'btnNovo
		'
		Me.btnNovo.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
		Me.btnNovo.Location = New System.Drawing.Point(8, 345)
		Me.btnNovo.Name = "btnNovo"
		Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnNovo.Size = New System.Drawing.Size(53, 57)
		Me.btnNovo.TabIndex = 19
		Me.btnNovo.Text = "&Novo"
		Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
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
		Me.btnPrimeiro.TabIndex = 24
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
		Me.btnUltimo.TabIndex = 27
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
		Me.btnAnterior.TabIndex = 25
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
		Me.btnProximo.TabIndex = 26
		Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
		'
		'btnCancelar
		'
		Me.btnCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
		Me.btnCancelar.Location = New System.Drawing.Point(498, 345)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
		Me.btnCancelar.TabIndex = 18
		Me.btnCancelar.Text = "&Cancelar"
		Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
		'
		'btnOk
		'
		Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.btnOk.BackColor = System.Drawing.SystemColors.Control
		Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		Me.btnOk.Location = New System.Drawing.Point(438, 345)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOk.Size = New System.Drawing.Size(53, 57)
		Me.btnOk.TabIndex = 17
		Me.btnOk.Text = "&Ok"
		Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
		'
		'MSCommAutomacao
		'
		Me.MSCommAutomacao.Enabled = True
		Me.MSCommAutomacao.Location = New System.Drawing.Point(260, 308)
		Me.MSCommAutomacao.Name = "MSCommAutomacao"
		Me.MSCommAutomacao.OcxState = CType(resources.GetObject("MSCommAutomacao.OcxState"), System.Windows.Forms.AxHost.State)
		Me.MSCommAutomacao.Size = New System.Drawing.Size(38, 38)
		Me.MSCommAutomacao.TabIndex = 0
		'
		'TimerAutomacao
		'
		Me.TimerAutomacao.Interval = 500
		'
		'grpbDados
		'
		Me.grpbDados.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.grpbDados.BackColor = System.Drawing.SystemColors.Control
		Me.grpbDados.Controls.Add(Me.txtLadoFisicoPA)
		Me.grpbDados.Controls.Add(Me.Label13)
		Me.grpbDados.Controls.Add(Me.txtPontoAtendimentoBomba)
		Me.grpbDados.Controls.Add(Me.Label12)
		Me.grpbDados.Controls.Add(Me.txtLadoFisicoBico)
		Me.grpbDados.Controls.Add(Me.Label11)
		Me.grpbDados.Controls.Add(Me.txtNumeroFisicoBico)
		Me.grpbDados.Controls.Add(Me.Label10)
		Me.grpbDados.Controls.Add(Me.txtNumeroFisicoBomba)
		Me.grpbDados.Controls.Add(Me.Label9)
		Me.grpbDados.Controls.Add(Me.txtNumeroSerie)
		Me.grpbDados.Controls.Add(Me.Label8)
		Me.grpbDados.Controls.Add(Me.cboProduto)
		Me.grpbDados.Controls.Add(Me.cboCombustivel)
		Me.grpbDados.Controls.Add(Me.cboTipoPreco)
		Me.grpbDados.Controls.Add(Me.txtNumeroIlha)
		Me.grpbDados.Controls.Add(Me.txtTanque)
		Me.grpbDados.Controls.Add(Me.txtVenda)
		Me.grpbDados.Controls.Add(Me.txtCusto)
		Me.grpbDados.Controls.Add(Me.txtCodigo)
		Me.grpbDados.Controls.Add(Me.Label7)
		Me.grpbDados.Controls.Add(Me._Label1_0)
		Me.grpbDados.Controls.Add(Me.Label6)
		Me.grpbDados.Controls.Add(Me.Label5)
		Me.grpbDados.Controls.Add(Me._Label1_1)
		Me.grpbDados.Controls.Add(Me.Label2)
		Me.grpbDados.Controls.Add(Me.Label3)
		Me.grpbDados.Controls.Add(Me.Label4)
		Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpbDados.Location = New System.Drawing.Point(8, 4)
		Me.grpbDados.Name = "grpbDados"
		Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpbDados.Size = New System.Drawing.Size(543, 334)
		Me.grpbDados.TabIndex = 0
		Me.grpbDados.TabStop = False
		'
		'txtLadoFisicoPA
		'
		Me.txtLadoFisicoPA.AcceptsReturn = True
		Me.txtLadoFisicoPA.AutoSize = False
		Me.txtLadoFisicoPA.BackColor = System.Drawing.SystemColors.Window
		Me.txtLadoFisicoPA.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLadoFisicoPA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLadoFisicoPA.Location = New System.Drawing.Point(204, 308)
		Me.txtLadoFisicoPA.MaxLength = 2
		Me.txtLadoFisicoPA.Name = "txtLadoFisicoPA"
		Me.txtLadoFisicoPA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLadoFisicoPA.Size = New System.Drawing.Size(28, 20)
		Me.txtLadoFisicoPA.TabIndex = 32
		Me.txtLadoFisicoPA.Text = ""
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(8, 308)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(192, 20)
		Me.Label13.TabIndex = 31
		Me.Label13.Text = "Lado Físico do PA"
		'
		'txtPontoAtendimentoBomba
		'
		Me.txtPontoAtendimentoBomba.AcceptsReturn = True
		Me.txtPontoAtendimentoBomba.AutoSize = False
		Me.txtPontoAtendimentoBomba.BackColor = System.Drawing.SystemColors.Window
		Me.txtPontoAtendimentoBomba.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPontoAtendimentoBomba.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPontoAtendimentoBomba.Location = New System.Drawing.Point(204, 284)
		Me.txtPontoAtendimentoBomba.MaxLength = 2
		Me.txtPontoAtendimentoBomba.Name = "txtPontoAtendimentoBomba"
		Me.txtPontoAtendimentoBomba.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPontoAtendimentoBomba.Size = New System.Drawing.Size(28, 20)
		Me.txtPontoAtendimentoBomba.TabIndex = 30
		Me.txtPontoAtendimentoBomba.Text = ""
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(8, 284)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(192, 20)
		Me.Label12.TabIndex = 29
		Me.Label12.Text = "Ponto de Atendimento da Bomba"
		'
		'txtLadoFisicoBico
		'
		Me.txtLadoFisicoBico.AcceptsReturn = True
		Me.txtLadoFisicoBico.AutoSize = False
		Me.txtLadoFisicoBico.BackColor = System.Drawing.SystemColors.Window
		Me.txtLadoFisicoBico.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLadoFisicoBico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLadoFisicoBico.Location = New System.Drawing.Point(204, 260)
		Me.txtLadoFisicoBico.MaxLength = 2
		Me.txtLadoFisicoBico.Name = "txtLadoFisicoBico"
		Me.txtLadoFisicoBico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLadoFisicoBico.Size = New System.Drawing.Size(28, 20)
		Me.txtLadoFisicoBico.TabIndex = 28
		Me.txtLadoFisicoBico.Text = ""
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(8, 260)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(192, 20)
		Me.Label11.TabIndex = 27
		Me.Label11.Text = "Lado Físico do Bico"
		'
		'txtNumeroFisicoBico
		'
		Me.txtNumeroFisicoBico.AcceptsReturn = True
		Me.txtNumeroFisicoBico.AutoSize = False
		Me.txtNumeroFisicoBico.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumeroFisicoBico.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumeroFisicoBico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumeroFisicoBico.Location = New System.Drawing.Point(204, 236)
		Me.txtNumeroFisicoBico.MaxLength = 2
		Me.txtNumeroFisicoBico.Name = "txtNumeroFisicoBico"
		Me.txtNumeroFisicoBico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumeroFisicoBico.Size = New System.Drawing.Size(28, 20)
		Me.txtNumeroFisicoBico.TabIndex = 26
		Me.txtNumeroFisicoBico.Text = ""
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(8, 236)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(192, 20)
		Me.Label10.TabIndex = 25
		Me.Label10.Text = "Número Físico do Bico"
		'
		'txtNumeroFisicoBomba
		'
		Me.txtNumeroFisicoBomba.AcceptsReturn = True
		Me.txtNumeroFisicoBomba.AutoSize = False
		Me.txtNumeroFisicoBomba.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumeroFisicoBomba.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumeroFisicoBomba.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumeroFisicoBomba.Location = New System.Drawing.Point(204, 212)
		Me.txtNumeroFisicoBomba.MaxLength = 2
		Me.txtNumeroFisicoBomba.Name = "txtNumeroFisicoBomba"
		Me.txtNumeroFisicoBomba.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumeroFisicoBomba.Size = New System.Drawing.Size(28, 20)
		Me.txtNumeroFisicoBomba.TabIndex = 24
		Me.txtNumeroFisicoBomba.Text = ""
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(8, 212)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(192, 20)
		Me.Label9.TabIndex = 23
		Me.Label9.Text = "Número Físico da Bomba"
		'
		'txtNumeroSerie
		'
		Me.txtNumeroSerie.AcceptsReturn = True
		Me.txtNumeroSerie.AutoSize = False
		Me.txtNumeroSerie.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumeroSerie.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumeroSerie.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumeroSerie.Location = New System.Drawing.Point(204, 72)
		Me.txtNumeroSerie.MaxLength = 10
		Me.txtNumeroSerie.Name = "txtNumeroSerie"
		Me.txtNumeroSerie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumeroSerie.Size = New System.Drawing.Size(89, 20)
		Me.txtNumeroSerie.TabIndex = 6
		Me.txtNumeroSerie.Text = ""
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 72)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(192, 20)
		Me.Label8.TabIndex = 5
		Me.Label8.Text = "&Numero de Série"
		'
		'cboProduto
		'
		Me.cboProduto.BackColor = System.Drawing.SystemColors.Window
		Me.cboProduto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboProduto.Location = New System.Drawing.Point(204, 184)
		Me.cboProduto.Name = "cboProduto"
		Me.cboProduto.Size = New System.Drawing.Size(240, 21)
		Me.cboProduto.TabIndex = 22
		'
		'cboCombustivel
		'
		Me.cboCombustivel.BackColor = System.Drawing.SystemColors.Window
		Me.cboCombustivel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCombustivel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCombustivel.Location = New System.Drawing.Point(204, 44)
		Me.cboCombustivel.Name = "cboCombustivel"
		Me.cboCombustivel.Size = New System.Drawing.Size(240, 21)
		Me.cboCombustivel.TabIndex = 4
		'
		'cboTipoPreco
		'
		Me.cboTipoPreco.BackColor = System.Drawing.SystemColors.Window
		Me.cboTipoPreco.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTipoPreco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTipoPreco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTipoPreco.Location = New System.Drawing.Point(204, 156)
		Me.cboTipoPreco.Name = "cboTipoPreco"
		Me.cboTipoPreco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTipoPreco.Size = New System.Drawing.Size(97, 21)
		Me.cboTipoPreco.TabIndex = 20
		'
		'txtNumeroIlha
		'
		Me.txtNumeroIlha.AcceptsReturn = True
		Me.txtNumeroIlha.AutoSize = False
		Me.txtNumeroIlha.BackColor = System.Drawing.SystemColors.Window
		Me.txtNumeroIlha.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNumeroIlha.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNumeroIlha.Location = New System.Drawing.Point(444, 128)
		Me.txtNumeroIlha.MaxLength = 1
		Me.txtNumeroIlha.Name = "txtNumeroIlha"
		Me.txtNumeroIlha.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNumeroIlha.Size = New System.Drawing.Size(17, 20)
		Me.txtNumeroIlha.TabIndex = 18
		Me.txtNumeroIlha.Text = ""
		'
		'txtTanque
		'
		Me.txtTanque.AcceptsReturn = True
		Me.txtTanque.AutoSize = False
		Me.txtTanque.BackColor = System.Drawing.SystemColors.Window
		Me.txtTanque.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTanque.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTanque.Location = New System.Drawing.Point(204, 128)
		Me.txtTanque.MaxLength = 1
		Me.txtTanque.Name = "txtTanque"
		Me.txtTanque.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTanque.Size = New System.Drawing.Size(17, 20)
		Me.txtTanque.TabIndex = 16
		Me.txtTanque.Text = ""
		'
		'txtVenda
		'
		Me.txtVenda.AcceptsReturn = True
		Me.txtVenda.AutoSize = False
		Me.txtVenda.BackColor = System.Drawing.SystemColors.Window
		Me.txtVenda.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtVenda.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtVenda.Location = New System.Drawing.Point(444, 100)
		Me.txtVenda.MaxLength = 12
		Me.txtVenda.Name = "txtVenda"
		Me.txtVenda.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtVenda.Size = New System.Drawing.Size(89, 20)
		Me.txtVenda.TabIndex = 10
		Me.txtVenda.Text = ""
		'
		'txtCusto
		'
		Me.txtCusto.AcceptsReturn = True
		Me.txtCusto.AutoSize = False
		Me.txtCusto.BackColor = System.Drawing.SystemColors.Window
		Me.txtCusto.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCusto.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCusto.Location = New System.Drawing.Point(204, 100)
		Me.txtCusto.MaxLength = 12
		Me.txtCusto.Name = "txtCusto"
		Me.txtCusto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCusto.Size = New System.Drawing.Size(89, 20)
		Me.txtCusto.TabIndex = 8
		Me.txtCusto.Text = ""
		'
		'txtCodigo
		'
		Me.txtCodigo.AcceptsReturn = True
		Me.txtCodigo.AutoSize = False
		Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodigo.Location = New System.Drawing.Point(204, 16)
		Me.txtCodigo.MaxLength = 3
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodigo.Size = New System.Drawing.Size(41, 20)
		Me.txtCodigo.TabIndex = 2
		Me.txtCodigo.Text = ""
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(8, 184)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(192, 20)
		Me.Label7.TabIndex = 21
		Me.Label7.Text = "P&roduto"
		'
		'_Label1_0
		'
		Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
		Me._Label1_0.Location = New System.Drawing.Point(8, 156)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(192, 17)
		Me._Label1_0.TabIndex = 19
		Me._Label1_0.Text = "Tipo &de Preço"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(340, 128)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(97, 20)
		Me.Label6.TabIndex = 17
		Me.Label6.Text = "Número da &Ilha"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 128)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(192, 20)
		Me.Label5.TabIndex = 15
		Me.Label5.Text = "Número &Tanque"
		'
		'_Label1_1
		'
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
		Me._Label1_1.Location = New System.Drawing.Point(8, 16)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(192, 20)
		Me._Label1_1.TabIndex = 1
		Me._Label1_1.Text = "&Número do Bico"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 44)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(192, 20)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Co&mbustível"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 100)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(192, 20)
		Me.Label3.TabIndex = 7
		Me.Label3.Text = "&Preço de Custo"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(340, 100)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(97, 20)
		Me.Label4.TabIndex = 9
		Me.Label4.Text = "Preço de &Venda"
		'
		'grpbMove
		'
		Me.grpbMove.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.grpbMove.BackColor = System.Drawing.SystemColors.Control
		Me.grpbMove.Controls.Add(Me.btnPrimeiro)
		Me.grpbMove.Controls.Add(Me.btnUltimo)
		Me.grpbMove.Controls.Add(Me.btnAnterior)
		Me.grpbMove.Controls.Add(Me.btnProximo)
		Me.grpbMove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpbMove.Location = New System.Drawing.Point(406, 337)
		Me.grpbMove.Name = "grpbMove"
		Me.grpbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpbMove.Size = New System.Drawing.Size(145, 65)
		Me.grpbMove.TabIndex = 23
		Me.grpbMove.TabStop = False
		'
		'cadastro_bomba
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnSair
		Me.ClientSize = New System.Drawing.Size(560, 410)
		Me.Controls.Add(Me.MSCommAutomacao)
		Me.Controls.Add(Me.btnSair)
		Me.Controls.Add(Me.btnExcluir)
		Me.Controls.Add(Me.btnAlterar)
		Me.Controls.Add(Me.btnNovo)
		Me.Controls.Add(Me.grpbDados)
		Me.Controls.Add(Me.grpbMove)
		Me.Controls.Add(Me.btnCancelar)
		Me.Controls.Add(Me.btnOk)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(5, 268)
		Me.Name = "cadastro_bomba"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Cadastro de Bicos de Bombas de Combustíveis"
		CType(Me.MSCommAutomacao, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpbDados.ResumeLayout(False)
		Me.grpbMove.ResumeLayout(False)
		CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region
    Public WithEvents MSCommAutomacao As AxMSCommLib.AxMSComm
    Public WithEvents TimerAutomacao As System.Windows.Forms.Timer
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents cboCombustivel As System.Windows.Forms.ComboBox
    Friend WithEvents cboProduto As System.Windows.Forms.ComboBox
    Public WithEvents txtNumeroSerie As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents grpbDados As System.Windows.Forms.GroupBox
    Public WithEvents grpbMove As System.Windows.Forms.GroupBox
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents txtCodigo As System.Windows.Forms.TextBox
    Public WithEvents cboTipoPreco As System.Windows.Forms.ComboBox
    Public WithEvents txtNumeroIlha As System.Windows.Forms.TextBox
    Public WithEvents txtTanque As System.Windows.Forms.TextBox
    Public WithEvents txtVenda As System.Windows.Forms.TextBox
    Public WithEvents txtCusto As System.Windows.Forms.TextBox
    Public WithEvents txtNumeroFisicoBomba As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtNumeroFisicoBico As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtLadoFisicoBico As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtPontoAtendimentoBomba As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtLadoFisicoPA As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
End Class
