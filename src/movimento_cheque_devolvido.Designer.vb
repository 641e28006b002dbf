Partial Class movimento_cheque_devolvido
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(movimento_cheque_devolvido))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmd_primeiro = New System.Windows.Forms.Button
		Me.cmd_ultimo = New System.Windows.Forms.Button
		Me.cmd_anterior = New System.Windows.Forms.Button
		Me.cmd_proximo = New System.Windows.Forms.Button
		Me.cmd_ok = New System.Windows.Forms.Button
		Me.cmd_cancelar = New System.Windows.Forms.Button
		Me.cmd_sair = New System.Windows.Forms.Button
		Me.cmd_pesquisa = New System.Windows.Forms.Button
		Me.cmd_excluir = New System.Windows.Forms.Button
		Me.cmd_alterar = New System.Windows.Forms.Button
		Me.cmd_novo = New System.Windows.Forms.Button
		Me.frm_dados = New System.Windows.Forms.GroupBox
		Me.txtCnpjCpf = New System.Windows.Forms.TextBox
		Me.Label15 = New System.Windows.Forms.Label
		Me.cboSituacao = New System.Windows.Forms.ComboBox
		Me.cboBanco = New System.Windows.Forms.ComboBox
		Me.txtDataDevolucao = New System.Windows.Forms.TextBox
		Me.txtDataVencimento = New System.Windows.Forms.TextBox
		Me.txtDataEmissao = New System.Windows.Forms.TextBox
		Me.txtDataDigitacao = New System.Windows.Forms.TextBox
		Me.txt_motivo_devolucao = New System.Windows.Forms.TextBox
		Me.cbo_periodo = New System.Windows.Forms.ComboBox
		Me.txt_emitente = New System.Windows.Forms.TextBox
		Me.txt_cheque = New System.Windows.Forms.TextBox
		Me.txt_conta = New System.Windows.Forms.TextBox
		Me.cbo_tipo_movimento = New System.Windows.Forms.ComboBox
		Me.msk_valor = New System.Windows.Forms.TextBox
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.lbl_total = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me._Label3_0 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.frm_move = New System.Windows.Forms.GroupBox
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.frm_dados.SuspendLayout()
		Me.frm_move.SuspendLayout()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmd_primeiro.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_primeiro.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_primeiro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_primeiro.Image = CType(resources.GetObject("cmd_primeiro.Image"), System.Drawing.Image)
		Me.cmd_primeiro.Location = New System.Drawing.Point(8, 16)
		Me.cmd_primeiro.Name = "cmd_primeiro"
		Me.cmd_primeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_primeiro.Size = New System.Drawing.Size(25, 41)
		Me.cmd_primeiro.TabIndex = 35
		Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_primeiro, "Vai para o primeiro registro.")
		Me.cmd_ultimo.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_ultimo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_ultimo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_ultimo.Image = CType(resources.GetObject("cmd_ultimo.Image"), System.Drawing.Image)
		Me.cmd_ultimo.Location = New System.Drawing.Point(112, 16)
		Me.cmd_ultimo.Name = "cmd_ultimo"
		Me.cmd_ultimo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_ultimo.Size = New System.Drawing.Size(25, 41)
		Me.cmd_ultimo.TabIndex = 38
		Me.cmd_ultimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_ultimo, "Vai para o último registro.")
		Me.cmd_anterior.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_anterior.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_anterior.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_anterior.Image = CType(resources.GetObject("cmd_anterior.Image"), System.Drawing.Image)
		Me.cmd_anterior.Location = New System.Drawing.Point(40, 16)
		Me.cmd_anterior.Name = "cmd_anterior"
		Me.cmd_anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_anterior.Size = New System.Drawing.Size(25, 41)
		Me.cmd_anterior.TabIndex = 36
		Me.cmd_anterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_anterior, "Vai para o registro anterior.")
		Me.cmd_proximo.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_proximo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_proximo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_proximo.Image = CType(resources.GetObject("cmd_proximo.Image"), System.Drawing.Image)
		Me.cmd_proximo.Location = New System.Drawing.Point(80, 16)
		Me.cmd_proximo.Name = "cmd_proximo"
		Me.cmd_proximo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_proximo.Size = New System.Drawing.Size(25, 41)
		Me.cmd_proximo.TabIndex = 37
		Me.cmd_proximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_proximo, "Vai para o próximo registro.")
		Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Image)
		Me.cmd_ok.Location = New System.Drawing.Point(344, 392)
		Me.cmd_ok.Name = "cmd_ok"
		Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
		Me.cmd_ok.TabIndex = 28
		Me.cmd_ok.Text = "&Ok"
		Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
		Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Image)
		Me.cmd_cancelar.Location = New System.Drawing.Point(404, 392)
		Me.cmd_cancelar.Name = "cmd_cancelar"
		Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
		Me.cmd_cancelar.TabIndex = 29
		Me.cmd_cancelar.Text = "&Cancelar"
		Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
		Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Image)
		Me.cmd_sair.Location = New System.Drawing.Point(248, 392)
		Me.cmd_sair.Name = "cmd_sair"
		Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
		Me.cmd_sair.TabIndex = 34
		Me.cmd_sair.Text = "&Sair"
		Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
		Me.cmd_pesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_pesquisa.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_pesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_pesquisa.Image = CType(resources.GetObject("cmd_pesquisa.Image"), System.Drawing.Image)
		Me.cmd_pesquisa.Location = New System.Drawing.Point(188, 392)
		Me.cmd_pesquisa.Name = "cmd_pesquisa"
		Me.cmd_pesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_pesquisa.Size = New System.Drawing.Size(53, 57)
		Me.cmd_pesquisa.TabIndex = 33
		Me.cmd_pesquisa.Text = "&Pesq."
		Me.cmd_pesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_pesquisa, "Pesquisa um registro específico.")
		Me.cmd_excluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_excluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_excluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_excluir.Image = CType(resources.GetObject("cmd_excluir.Image"), System.Drawing.Image)
		Me.cmd_excluir.Location = New System.Drawing.Point(128, 392)
		Me.cmd_excluir.Name = "cmd_excluir"
		Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
		Me.cmd_excluir.TabIndex = 32
		Me.cmd_excluir.Text = "&Excluir"
		Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
		Me.cmd_alterar.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_alterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_alterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_alterar.Image = CType(resources.GetObject("cmd_alterar.Image"), System.Drawing.Image)
		Me.cmd_alterar.Location = New System.Drawing.Point(68, 392)
		Me.cmd_alterar.Name = "cmd_alterar"
		Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
		Me.cmd_alterar.TabIndex = 31
		Me.cmd_alterar.Text = "&Alterar"
		Me.cmd_alterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_alterar, "Altera o registro atual.")
		Me.cmd_novo.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_novo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_novo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Image)
		Me.cmd_novo.Location = New System.Drawing.Point(8, 392)
		Me.cmd_novo.Name = "cmd_novo"
		Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
		Me.cmd_novo.TabIndex = 30
		Me.cmd_novo.Text = "&Novo"
		Me.cmd_novo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_novo, "Cria um novo registro.")
		Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
		Me.frm_dados.Controls.Add(Me.txtCnpjCpf)
		Me.frm_dados.Controls.Add(Me.Label15)
		Me.frm_dados.Controls.Add(Me.cboSituacao)
		Me.frm_dados.Controls.Add(Me.cboBanco)
		Me.frm_dados.Controls.Add(Me.txtDataDevolucao)
		Me.frm_dados.Controls.Add(Me.txtDataVencimento)
		Me.frm_dados.Controls.Add(Me.txtDataEmissao)
		Me.frm_dados.Controls.Add(Me.txtDataDigitacao)
		Me.frm_dados.Controls.Add(Me.txt_motivo_devolucao)
		Me.frm_dados.Controls.Add(Me.cbo_periodo)
		Me.frm_dados.Controls.Add(Me.txt_emitente)
		Me.frm_dados.Controls.Add(Me.txt_cheque)
		Me.frm_dados.Controls.Add(Me.txt_conta)
		Me.frm_dados.Controls.Add(Me.cbo_tipo_movimento)
		Me.frm_dados.Controls.Add(Me.msk_valor)
		Me.frm_dados.Controls.Add(Me.Label14)
		Me.frm_dados.Controls.Add(Me.Label13)
		Me.frm_dados.Controls.Add(Me.Label12)
		Me.frm_dados.Controls.Add(Me.Label11)
		Me.frm_dados.Controls.Add(Me.Label1)
		Me.frm_dados.Controls.Add(Me.Label7)
		Me.frm_dados.Controls.Add(Me.lbl_total)
		Me.frm_dados.Controls.Add(Me.Label10)
		Me.frm_dados.Controls.Add(Me.Label9)
		Me.frm_dados.Controls.Add(Me.Label8)
		Me.frm_dados.Controls.Add(Me._Label3_0)
		Me.frm_dados.Controls.Add(Me.Label6)
		Me.frm_dados.Controls.Add(Me.Label5)
		Me.frm_dados.Controls.Add(Me.Label2)
		Me.frm_dados.Controls.Add(Me.Label4)
		Me.frm_dados.Enabled = False
		Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm_dados.Location = New System.Drawing.Point(8, 4)
		Me.frm_dados.Name = "frm_dados"
		Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_dados.Size = New System.Drawing.Size(449, 380)
		Me.frm_dados.TabIndex = 0
		Me.frm_dados.TabStop = False
		Me.txtCnpjCpf.AcceptsReturn = True
		Me.txtCnpjCpf.AutoSize = False
		Me.txtCnpjCpf.BackColor = System.Drawing.SystemColors.Window
		Me.txtCnpjCpf.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCnpjCpf.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCnpjCpf.Location = New System.Drawing.Point(112, 268)
		Me.txtCnpjCpf.MaxLength = 18
		Me.txtCnpjCpf.Name = "txtCnpjCpf"
		Me.txtCnpjCpf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCnpjCpf.Size = New System.Drawing.Size(177, 21)
		Me.txtCnpjCpf.TabIndex = 22
		Me.txtCnpjCpf.Text = ""
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(8, 272)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(97, 17)
		Me.Label15.TabIndex = 2
		Me.Label15.Text = "CNP&J / CPF"
		Me.cboSituacao.BackColor = System.Drawing.Color.White
		Me.cboSituacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSituacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboSituacao.Location = New System.Drawing.Point(112, 352)
		Me.cboSituacao.Name = "cboSituacao"
		Me.cboSituacao.Size = New System.Drawing.Size(272, 21)
		Me.cboSituacao.TabIndex = 28
		Me.cboBanco.BackColor = System.Drawing.SystemColors.Window
		Me.cboBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboBanco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBanco.Location = New System.Drawing.Point(112, 156)
		Me.cboBanco.Name = "cboBanco"
		Me.cboBanco.Size = New System.Drawing.Size(272, 21)
		Me.cboBanco.TabIndex = 14
		Me.txtDataDevolucao.BackColor = System.Drawing.Color.White
		Me.txtDataDevolucao.Location = New System.Drawing.Point(112, 296)
		Me.txtDataDevolucao.Name = "txtDataDevolucao"
		Me.txtDataDevolucao.Size = New System.Drawing.Size(92, 20)
		Me.txtDataDevolucao.TabIndex = 24
		Me.txtDataDevolucao.Text = ""
		Me.txtDataVencimento.BackColor = System.Drawing.Color.White
		Me.txtDataVencimento.Location = New System.Drawing.Point(112, 128)
		Me.txtDataVencimento.Name = "txtDataVencimento"
		Me.txtDataVencimento.Size = New System.Drawing.Size(92, 20)
		Me.txtDataVencimento.TabIndex = 12
		Me.txtDataVencimento.Text = ""
		Me.txtDataEmissao.BackColor = System.Drawing.Color.White
		Me.txtDataEmissao.Location = New System.Drawing.Point(352, 16)
		Me.txtDataEmissao.Name = "txtDataEmissao"
		Me.txtDataEmissao.Size = New System.Drawing.Size(92, 20)
		Me.txtDataEmissao.TabIndex = 4
		Me.txtDataEmissao.Text = ""
		Me.txtDataDigitacao.BackColor = System.Drawing.SystemColors.Window
		Me.txtDataDigitacao.Location = New System.Drawing.Point(112, 16)
		Me.txtDataDigitacao.Name = "txtDataDigitacao"
		Me.txtDataDigitacao.Size = New System.Drawing.Size(92, 20)
		Me.txtDataDigitacao.TabIndex = 2
		Me.txtDataDigitacao.Text = ""
		Me.txt_motivo_devolucao.AcceptsReturn = True
		Me.txt_motivo_devolucao.AutoSize = False
		Me.txt_motivo_devolucao.BackColor = System.Drawing.SystemColors.Window
		Me.txt_motivo_devolucao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_motivo_devolucao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_motivo_devolucao.Location = New System.Drawing.Point(112, 324)
		Me.txt_motivo_devolucao.MaxLength = 20
		Me.txt_motivo_devolucao.Name = "txt_motivo_devolucao"
		Me.txt_motivo_devolucao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_motivo_devolucao.Size = New System.Drawing.Size(177, 21)
		Me.txt_motivo_devolucao.TabIndex = 26
		Me.txt_motivo_devolucao.Text = ""
		Me.cbo_periodo.BackColor = System.Drawing.SystemColors.Window
		Me.cbo_periodo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbo_periodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo_periodo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cbo_periodo.Location = New System.Drawing.Point(112, 44)
		Me.cbo_periodo.Name = "cbo_periodo"
		Me.cbo_periodo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cbo_periodo.Size = New System.Drawing.Size(33, 21)
		Me.cbo_periodo.TabIndex = 6
		Me.txt_emitente.AcceptsReturn = True
		Me.txt_emitente.AutoSize = False
		Me.txt_emitente.BackColor = System.Drawing.SystemColors.Window
		Me.txt_emitente.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_emitente.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_emitente.Location = New System.Drawing.Point(112, 240)
		Me.txt_emitente.MaxLength = 40
		Me.txt_emitente.Name = "txt_emitente"
		Me.txt_emitente.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_emitente.Size = New System.Drawing.Size(329, 21)
		Me.txt_emitente.TabIndex = 20
		Me.txt_emitente.Text = ""
		Me.txt_cheque.AcceptsReturn = True
		Me.txt_cheque.AutoSize = False
		Me.txt_cheque.BackColor = System.Drawing.SystemColors.Window
		Me.txt_cheque.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_cheque.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_cheque.Location = New System.Drawing.Point(112, 212)
		Me.txt_cheque.MaxLength = 6
		Me.txt_cheque.Name = "txt_cheque"
		Me.txt_cheque.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_cheque.Size = New System.Drawing.Size(49, 21)
		Me.txt_cheque.TabIndex = 18
		Me.txt_cheque.Text = ""
		Me.txt_conta.AcceptsReturn = True
		Me.txt_conta.AutoSize = False
		Me.txt_conta.BackColor = System.Drawing.SystemColors.Window
		Me.txt_conta.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_conta.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_conta.Location = New System.Drawing.Point(112, 184)
		Me.txt_conta.MaxLength = 10
		Me.txt_conta.Name = "txt_conta"
		Me.txt_conta.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_conta.Size = New System.Drawing.Size(73, 21)
		Me.txt_conta.TabIndex = 16
		Me.txt_conta.Text = ""
		Me.cbo_tipo_movimento.BackColor = System.Drawing.SystemColors.Window
		Me.cbo_tipo_movimento.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbo_tipo_movimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo_tipo_movimento.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cbo_tipo_movimento.Location = New System.Drawing.Point(112, 72)
		Me.cbo_tipo_movimento.Name = "cbo_tipo_movimento"
		Me.cbo_tipo_movimento.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cbo_tipo_movimento.Size = New System.Drawing.Size(329, 21)
		Me.cbo_tipo_movimento.TabIndex = 8
		Me.msk_valor.AcceptsReturn = True
		Me.msk_valor.AutoSize = False
		Me.msk_valor.BackColor = System.Drawing.SystemColors.Window
		Me.msk_valor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.msk_valor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.msk_valor.Location = New System.Drawing.Point(112, 100)
		Me.msk_valor.MaxLength = 0
		Me.msk_valor.Name = "msk_valor"
		Me.msk_valor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.msk_valor.Size = New System.Drawing.Size(73, 21)
		Me.msk_valor.TabIndex = 10
		Me.msk_valor.Text = ""
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(8, 20)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(97, 17)
		Me.Label14.TabIndex = 1
		Me.Label14.Text = "&Data de Digitação"
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(8, 352)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(97, 20)
		Me.Label13.TabIndex = 27
		Me.Label13.Text = "Situação"
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(8, 160)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(97, 17)
		Me.Label12.TabIndex = 13
		Me.Label12.Text = "&Banco"
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(8, 300)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(112, 17)
		Me.Label11.TabIndex = 23
		Me.Label11.Text = "&Data da Devolução"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 328)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(97, 17)
		Me.Label1.TabIndex = 25
		Me.Label1.Text = "&Motivo Devolução"
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(328, 120)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(33, 17)
		Me.Label7.TabIndex = 27
		Me.Label7.Text = "Total"
		Me.lbl_total.BackColor = System.Drawing.Color.White
		Me.lbl_total.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lbl_total.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_total.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_total.Location = New System.Drawing.Point(368, 120)
		Me.lbl_total.Name = "lbl_total"
		Me.lbl_total.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_total.Size = New System.Drawing.Size(73, 21)
		Me.lbl_total.TabIndex = 28
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(8, 244)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(104, 17)
		Me.Label10.TabIndex = 19
		Me.Label10.Text = "No&me do Emitente"
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(8, 132)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(112, 17)
		Me.Label9.TabIndex = 11
		Me.Label9.Text = "D&ata do Vencimento"
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 216)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(104, 17)
		Me.Label8.TabIndex = 17
		Me.Label8.Text = "Nú&mero do Cheque"
		Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
		Me._Label3_0.Location = New System.Drawing.Point(8, 188)
		Me._Label3_0.Name = "_Label3_0"
		Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_0.Size = New System.Drawing.Size(97, 17)
		Me._Label3_0.TabIndex = 15
		Me._Label3_0.Text = "&Número da Conta"
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(8, 76)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(112, 17)
		Me.Label6.TabIndex = 7
		Me.Label6.Text = "&Tipo de Movimento"
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(256, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(97, 17)
		Me.Label5.TabIndex = 3
		Me.Label5.Text = "&Data de Emissão"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 48)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(97, 17)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "&Período"
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 104)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(97, 17)
		Me.Label4.TabIndex = 9
		Me.Label4.Text = "&Valor do Cheque"
		Me.frm_move.BackColor = System.Drawing.SystemColors.Control
		Me.frm_move.Controls.Add(Me.cmd_primeiro)
		Me.frm_move.Controls.Add(Me.cmd_ultimo)
		Me.frm_move.Controls.Add(Me.cmd_anterior)
		Me.frm_move.Controls.Add(Me.cmd_proximo)
		Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm_move.Location = New System.Drawing.Point(312, 384)
		Me.frm_move.Name = "frm_move"
		Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_move.Size = New System.Drawing.Size(145, 65)
		Me.frm_move.TabIndex = 27
		Me.frm_move.TabStop = False
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cmd_sair
		Me.ClientSize = New System.Drawing.Size(465, 453)
		Me.Controls.Add(Me.frm_dados)
		Me.Controls.Add(Me.frm_move)
		Me.Controls.Add(Me.cmd_ok)
		Me.Controls.Add(Me.cmd_cancelar)
		Me.Controls.Add(Me.cmd_sair)
		Me.Controls.Add(Me.cmd_pesquisa)
		Me.Controls.Add(Me.cmd_excluir)
		Me.Controls.Add(Me.cmd_alterar)
		Me.Controls.Add(Me.cmd_novo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(155, 207)
		Me.Name = "movimento_cheque_devolvido"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Movimentação de Cheques Devolvidos"
		Me.frm_dados.ResumeLayout(False)
		Me.frm_move.ResumeLayout(False)
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Private components As System.ComponentModel.IContainer
	Public WithEvents txt_motivo_devolucao As System.Windows.Forms.TextBox
    Public WithEvents cbo_periodo As System.Windows.Forms.ComboBox
	Public WithEvents txt_emitente As System.Windows.Forms.TextBox
	Public WithEvents txt_cheque As System.Windows.Forms.TextBox
	Public WithEvents txt_conta As System.Windows.Forms.TextBox
	Public WithEvents cbo_tipo_movimento As System.Windows.Forms.ComboBox
	Public WithEvents msk_valor As System.Windows.Forms.TextBox
	Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents lbl_total As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents frm_dados As System.Windows.Forms.GroupBox
	Public WithEvents cmd_primeiro As System.Windows.Forms.Button
	Public WithEvents cmd_ultimo As System.Windows.Forms.Button
	Public WithEvents cmd_anterior As System.Windows.Forms.Button
    Public WithEvents cmd_proximo As System.Windows.Forms.Button
    Public WithEvents frm_move As System.Windows.Forms.GroupBox
	Public WithEvents cmd_ok As System.Windows.Forms.Button
    Public WithEvents cmd_cancelar As System.Windows.Forms.Button
	Public WithEvents cmd_sair As System.Windows.Forms.Button
    Public WithEvents cmd_pesquisa As System.Windows.Forms.Button
    Public WithEvents cmd_excluir As System.Windows.Forms.Button
    Public WithEvents cmd_alterar As System.Windows.Forms.Button
    Public WithEvents cmd_novo As System.Windows.Forms.Button
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
#End Region 
    Friend WithEvents txtDataDigitacao As System.Windows.Forms.TextBox
    Friend WithEvents txtDataEmissao As System.Windows.Forms.TextBox
    Friend WithEvents txtDataVencimento As System.Windows.Forms.TextBox
    Friend WithEvents txtDataDevolucao As System.Windows.Forms.TextBox
    Public WithEvents cboBanco As System.Windows.Forms.ComboBox
    Public WithEvents cboSituacao As System.Windows.Forms.ComboBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents txtCnpjCpf As System.Windows.Forms.TextBox
    Public ToolTip1 As System.Windows.Forms.ToolTip
End Class
