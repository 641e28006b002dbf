<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class MovimentoCreditoAntecipadoRecebido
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoCreditoAntecipadoRecebido))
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
        Me.lblNomeCliente = New System.Windows.Forms.Label
        Me.lblCodigoCliente = New System.Windows.Forms.Label
        Me.lblData = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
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
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtValor = New System.Windows.Forms.TextBox
        Me.frm_dados.SuspendLayout()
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
        Me.cmd_novo.Location = New System.Drawing.Point(4, 208)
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
        Me.cmd_alterar.Location = New System.Drawing.Point(64, 208)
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
        Me.cmd_excluir.Location = New System.Drawing.Point(124, 208)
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
        Me.cmd_pesquisa.Location = New System.Drawing.Point(184, 208)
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
        Me.cmd_sair.Location = New System.Drawing.Point(244, 208)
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
        Me.cmd_cancelar.Location = New System.Drawing.Point(435, 208)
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
        Me.cmd_ok.Location = New System.Drawing.Point(375, 208)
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
        Me.frm_dados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
        Me.frm_dados.Controls.Add(Me.lblNomeCliente)
        Me.frm_dados.Controls.Add(Me.lblCodigoCliente)
        Me.frm_dados.Controls.Add(Me.lblData)
        Me.frm_dados.Controls.Add(Me.Label1)
        Me.frm_dados.Controls.Add(Me.Label5)
        Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_dados.Location = New System.Drawing.Point(4, 4)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_dados.Size = New System.Drawing.Size(484, 68)
        Me.frm_dados.TabIndex = 0
        Me.frm_dados.TabStop = False
        Me.frm_dados.Text = "Dados da Emissão"
        '
        'lblNomeCliente
        '
        Me.lblNomeCliente.BackColor = System.Drawing.SystemColors.Window
        Me.lblNomeCliente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomeCliente.Location = New System.Drawing.Point(168, 40)
        Me.lblNomeCliente.Name = "lblNomeCliente"
        Me.lblNomeCliente.Size = New System.Drawing.Size(308, 18)
        Me.lblNomeCliente.TabIndex = 5
        '
        'lblCodigoCliente
        '
        Me.lblCodigoCliente.BackColor = System.Drawing.SystemColors.Window
        Me.lblCodigoCliente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodigoCliente.Location = New System.Drawing.Point(132, 40)
        Me.lblCodigoCliente.Name = "lblCodigoCliente"
        Me.lblCodigoCliente.Size = New System.Drawing.Size(33, 18)
        Me.lblCodigoCliente.TabIndex = 4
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
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(120, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Cliente"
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
        Me.frm_move.Location = New System.Drawing.Point(343, 200)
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
        Me.frmDados2.Controls.Add(Me.txtValor)
        Me.frmDados2.Controls.Add(Me.Label7)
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
        Me.frmDados2.Location = New System.Drawing.Point(4, 76)
        Me.frmDados2.Name = "frmDados2"
        Me.frmDados2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmDados2.Size = New System.Drawing.Size(484, 124)
        Me.frmDados2.TabIndex = 6
        Me.frmDados2.TabStop = False
        Me.frmDados2.Text = "Dados do Recebimento"
        '
        'cboIlhaRecebimento
        '
        Me.cboIlhaRecebimento.BackColor = System.Drawing.SystemColors.Window
        Me.cboIlhaRecebimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIlhaRecebimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIlhaRecebimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboIlhaRecebimento.Location = New System.Drawing.Point(436, 68)
        Me.cboIlhaRecebimento.Name = "cboIlhaRecebimento"
        Me.cboIlhaRecebimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIlhaRecebimento.Size = New System.Drawing.Size(40, 21)
        Me.cboIlhaRecebimento.TabIndex = 14
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(320, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(112, 17)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Il&ha"
        '
        'txtDataRecebimento
        '
        Me.txtDataRecebimento.BackColor = System.Drawing.Color.White
        Me.txtDataRecebimento.Location = New System.Drawing.Point(132, 16)
        Me.txtDataRecebimento.MaxLength = 10
        Me.txtDataRecebimento.Name = "txtDataRecebimento"
        Me.txtDataRecebimento.Size = New System.Drawing.Size(92, 20)
        Me.txtDataRecebimento.TabIndex = 8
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
        Me.cboTipoMovimento.TabIndex = 10
        '
        'txtNumero
        '
        Me.txtNumero.AcceptsReturn = True
        Me.txtNumero.AutoSize = False
        Me.txtNumero.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumero.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumero.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumero.Location = New System.Drawing.Point(132, 96)
        Me.txtNumero.MaxLength = 13
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumero.Size = New System.Drawing.Size(73, 19)
        Me.txtNumero.TabIndex = 16
        Me.txtNumero.Text = ""
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_1.Location = New System.Drawing.Point(8, 96)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(120, 17)
        Me._Label3_1.TabIndex = 15
        Me._Label3_1.Text = "&Número Documento"
        '
        'cboPeriodoRecebimento
        '
        Me.cboPeriodoRecebimento.BackColor = System.Drawing.SystemColors.Window
        Me.cboPeriodoRecebimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPeriodoRecebimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriodoRecebimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPeriodoRecebimento.Location = New System.Drawing.Point(132, 68)
        Me.cboPeriodoRecebimento.Name = "cboPeriodoRecebimento"
        Me.cboPeriodoRecebimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPeriodoRecebimento.Size = New System.Drawing.Size(33, 21)
        Me.cboPeriodoRecebimento.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(120, 17)
        Me.Label8.TabIndex = 11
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
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "&Tipo do Movimento"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(120, 17)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "&Data do recebimento"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(320, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(80, 18)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "&Valor"
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = True
        Me.txtValor.AutoSize = False
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(404, 96)
        Me.txtValor.MaxLength = 13
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(73, 19)
        Me.txtValor.TabIndex = 18
        Me.txtValor.Text = ""
        '
        'MovimentoCreditoAntecipadoRecebido
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_sair
        Me.ClientSize = New System.Drawing.Size(492, 270)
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
        Me.Name = "MovimentoCreditoAntecipadoRecebido"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Movimento de Credito Antecipado Recebido"
        Me.frm_dados.ResumeLayout(False)
        Me.frm_move.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmDados2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub 
	Public WithEvents cmd_novo As System.Windows.Forms.Button
	Public WithEvents cmd_alterar As System.Windows.Forms.Button
	Public WithEvents cmd_excluir As System.Windows.Forms.Button
	Public WithEvents cmd_pesquisa As System.Windows.Forms.Button
	Public WithEvents cmd_sair As System.Windows.Forms.Button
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
    Friend WithEvents lblData As System.Windows.Forms.Label
    Public WithEvents cboTipoMovimento As System.Windows.Forms.ComboBox
    Friend WithEvents txtDataRecebimento As System.Windows.Forms.TextBox
    Public WithEvents cboIlhaRecebimento As System.Windows.Forms.ComboBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblNomeCliente As System.Windows.Forms.Label
    Friend WithEvents lblCodigoCliente As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region 
End Class
