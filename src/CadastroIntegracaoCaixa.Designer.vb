Partial Class CadastroIntegracaoCaixa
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CadastroIntegracaoCaixa))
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
		Me.cboHistoricoPadrao = New System.Windows.Forms.ComboBox
		Me.txtHistoricoPadrao = New System.Windows.Forms.TextBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.cboContaCredito = New System.Windows.Forms.ComboBox
		Me.txtContaCredito = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtNomeIntegracao = New System.Windows.Forms.TextBox
		Me.cboContaDebito = New System.Windows.Forms.ComboBox
		Me.txtContaDebito = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.frm_move = New System.Windows.Forms.GroupBox
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.frm_dados.SuspendLayout()
		Me.frm_move.SuspendLayout()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmd_novo
		'
		Me.cmd_novo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmd_novo.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_novo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_novo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Image)
		Me.cmd_novo.Location = New System.Drawing.Point(4, 140)
		Me.cmd_novo.Name = "cmd_novo"
		Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
		Me.cmd_novo.TabIndex = 37
		Me.cmd_novo.Text = "&Novo"
		Me.cmd_novo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.cmd_novo, "Cria um novo registro.")
		'
		'cmd_alterar
		'
		Me.cmd_alterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmd_alterar.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_alterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_alterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_alterar.Image = CType(resources.GetObject("cmd_alterar.Image"), System.Drawing.Image)
		Me.cmd_alterar.Location = New System.Drawing.Point(64, 140)
		Me.cmd_alterar.Name = "cmd_alterar"
		Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
		Me.cmd_alterar.TabIndex = 38
		Me.cmd_alterar.Text = "&Alterar"
		Me.cmd_alterar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.cmd_alterar, "Altera o registro atual.")
		'
		'cmd_excluir
		'
		Me.cmd_excluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmd_excluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_excluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_excluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_excluir.Image = CType(resources.GetObject("cmd_excluir.Image"), System.Drawing.Image)
		Me.cmd_excluir.Location = New System.Drawing.Point(124, 140)
		Me.cmd_excluir.Name = "cmd_excluir"
		Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
		Me.cmd_excluir.TabIndex = 39
		Me.cmd_excluir.Text = "&Excluir"
		Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
		'
		'cmd_pesquisa
		'
		Me.cmd_pesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmd_pesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_pesquisa.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_pesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_pesquisa.Image = CType(resources.GetObject("cmd_pesquisa.Image"), System.Drawing.Image)
		Me.cmd_pesquisa.Location = New System.Drawing.Point(184, 140)
		Me.cmd_pesquisa.Name = "cmd_pesquisa"
		Me.cmd_pesquisa.Size = New System.Drawing.Size(53, 57)
		Me.cmd_pesquisa.TabIndex = 40
		Me.cmd_pesquisa.Text = "&Pesq."
		Me.cmd_pesquisa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
		Me.cmd_sair.Location = New System.Drawing.Point(244, 140)
		Me.cmd_sair.Name = "cmd_sair"
		Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
		Me.cmd_sair.TabIndex = 41
		Me.cmd_sair.Text = "&Sair"
		Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
		Me.cmd_proximo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
		Me.cmd_anterior.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
		Me.cmd_ultimo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
		Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.cmd_primeiro, "Vai para o primeiro registro.")
		'
		'cmd_cancelar
		'
		Me.cmd_cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Image)
		Me.cmd_cancelar.Location = New System.Drawing.Point(568, 140)
		Me.cmd_cancelar.Name = "cmd_cancelar"
		Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
		Me.cmd_cancelar.TabIndex = 36
		Me.cmd_cancelar.Text = "&Cancelar"
		Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
		'
		'cmd_ok
		'
		Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Image)
		Me.cmd_ok.Location = New System.Drawing.Point(508, 140)
		Me.cmd_ok.Name = "cmd_ok"
		Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
		Me.cmd_ok.TabIndex = 35
		Me.cmd_ok.Text = "&Ok"
		Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
		'
		'frm_dados
		'
		Me.frm_dados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
		Me.frm_dados.Controls.Add(Me.cboHistoricoPadrao)
		Me.frm_dados.Controls.Add(Me.txtHistoricoPadrao)
		Me.frm_dados.Controls.Add(Me.Label6)
		Me.frm_dados.Controls.Add(Me.cboContaCredito)
		Me.frm_dados.Controls.Add(Me.txtContaCredito)
		Me.frm_dados.Controls.Add(Me.Label1)
		Me.frm_dados.Controls.Add(Me.txtNomeIntegracao)
		Me.frm_dados.Controls.Add(Me.cboContaDebito)
		Me.frm_dados.Controls.Add(Me.txtContaDebito)
		Me.frm_dados.Controls.Add(Me.Label5)
		Me.frm_dados.Controls.Add(Me.Label2)
		Me.frm_dados.Enabled = False
		Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm_dados.Location = New System.Drawing.Point(4, 5)
		Me.frm_dados.Name = "frm_dados"
		Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_dados.Size = New System.Drawing.Size(620, 127)
		Me.frm_dados.TabIndex = 0
		Me.frm_dados.TabStop = False
		'
		'cboHistoricoPadrao
		'
		Me.cboHistoricoPadrao.BackColor = System.Drawing.SystemColors.Window
		Me.cboHistoricoPadrao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboHistoricoPadrao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboHistoricoPadrao.Location = New System.Drawing.Point(192, 92)
		Me.cboHistoricoPadrao.Name = "cboHistoricoPadrao"
		Me.cboHistoricoPadrao.Size = New System.Drawing.Size(372, 21)
		Me.cboHistoricoPadrao.TabIndex = 11
		'
		'txtHistoricoPadrao
		'
		Me.txtHistoricoPadrao.AcceptsReturn = True
		Me.txtHistoricoPadrao.AutoSize = False
		Me.txtHistoricoPadrao.BackColor = System.Drawing.SystemColors.Window
		Me.txtHistoricoPadrao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHistoricoPadrao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtHistoricoPadrao.Location = New System.Drawing.Point(132, 92)
		Me.txtHistoricoPadrao.MaxLength = 4
		Me.txtHistoricoPadrao.Name = "txtHistoricoPadrao"
		Me.txtHistoricoPadrao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHistoricoPadrao.Size = New System.Drawing.Size(50, 21)
		Me.txtHistoricoPadrao.TabIndex = 10
		Me.txtHistoricoPadrao.Text = ""
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(8, 92)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(120, 21)
		Me.Label6.TabIndex = 9
		Me.Label6.Text = "Histórico &Padrâo"
		'
		'cboContaCredito
		'
		Me.cboContaCredito.BackColor = System.Drawing.SystemColors.Window
		Me.cboContaCredito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboContaCredito.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboContaCredito.Location = New System.Drawing.Point(240, 68)
		Me.cboContaCredito.Name = "cboContaCredito"
		Me.cboContaCredito.Size = New System.Drawing.Size(372, 21)
		Me.cboContaCredito.TabIndex = 8
		'
		'txtContaCredito
		'
		Me.txtContaCredito.AcceptsReturn = True
		Me.txtContaCredito.AutoSize = False
		Me.txtContaCredito.BackColor = System.Drawing.SystemColors.Window
		Me.txtContaCredito.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtContaCredito.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtContaCredito.Location = New System.Drawing.Point(132, 68)
		Me.txtContaCredito.MaxLength = 9
		Me.txtContaCredito.Name = "txtContaCredito"
		Me.txtContaCredito.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtContaCredito.Size = New System.Drawing.Size(100, 21)
		Me.txtContaCredito.TabIndex = 7
		Me.txtContaCredito.Text = ""
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 68)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(120, 21)
		Me.Label1.TabIndex = 6
		Me.Label1.Text = "Conta Crédito"
		'
		'txtNomeIntegracao
		'
		Me.txtNomeIntegracao.Location = New System.Drawing.Point(132, 16)
		Me.txtNomeIntegracao.MaxLength = 40
		Me.txtNomeIntegracao.Name = "txtNomeIntegracao"
		Me.txtNomeIntegracao.Size = New System.Drawing.Size(334, 20)
		Me.txtNomeIntegracao.TabIndex = 2
		Me.txtNomeIntegracao.Text = ""
		'
		'cboContaDebito
		'
		Me.cboContaDebito.BackColor = System.Drawing.SystemColors.Window
		Me.cboContaDebito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboContaDebito.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboContaDebito.Location = New System.Drawing.Point(240, 40)
		Me.cboContaDebito.Name = "cboContaDebito"
		Me.cboContaDebito.Size = New System.Drawing.Size(372, 21)
		Me.cboContaDebito.TabIndex = 5
		'
		'txtContaDebito
		'
		Me.txtContaDebito.AcceptsReturn = True
		Me.txtContaDebito.AutoSize = False
		Me.txtContaDebito.BackColor = System.Drawing.SystemColors.Window
		Me.txtContaDebito.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtContaDebito.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtContaDebito.Location = New System.Drawing.Point(132, 40)
		Me.txtContaDebito.MaxLength = 9
		Me.txtContaDebito.Name = "txtContaDebito"
		Me.txtContaDebito.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtContaDebito.Size = New System.Drawing.Size(100, 21)
		Me.txtContaDebito.TabIndex = 4
		Me.txtContaDebito.Text = ""
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(120, 21)
		Me.Label5.TabIndex = 1
		Me.Label5.Text = "Nome da Integração"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 40)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(120, 21)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Conta Débito"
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
		Me.frm_move.Location = New System.Drawing.Point(476, 132)
		Me.frm_move.Name = "frm_move"
		Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_move.Size = New System.Drawing.Size(145, 65)
		Me.frm_move.TabIndex = 42
		Me.frm_move.TabStop = False
		'
		'CadastroIntegracaoCaixa
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cmd_sair
		Me.ClientSize = New System.Drawing.Size(628, 201)
		Me.Controls.Add(Me.cmd_novo)
		Me.Controls.Add(Me.cmd_alterar)
		Me.Controls.Add(Me.cmd_excluir)
		Me.Controls.Add(Me.cmd_pesquisa)
		Me.Controls.Add(Me.cmd_sair)
		Me.Controls.Add(Me.frm_dados)
		Me.Controls.Add(Me.frm_move)
		Me.Controls.Add(Me.cmd_cancelar)
		Me.Controls.Add(Me.cmd_ok)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(8, 129)
		Me.Name = "CadastroIntegracaoCaixa"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Cadastro da Integração do Caixa"
		Me.frm_dados.ResumeLayout(False)
		Me.frm_move.ResumeLayout(False)
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents cmd_novo As System.Windows.Forms.Button
	Public WithEvents cmd_alterar As System.Windows.Forms.Button
	Public WithEvents cmd_excluir As System.Windows.Forms.Button
	Public WithEvents cmd_pesquisa As System.Windows.Forms.Button
	Public WithEvents cmd_sair As System.Windows.Forms.Button
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents frm_dados As System.Windows.Forms.GroupBox
	Public WithEvents cmd_proximo As System.Windows.Forms.Button
	Public WithEvents cmd_anterior As System.Windows.Forms.Button
	Public WithEvents cmd_ultimo As System.Windows.Forms.Button
	Public WithEvents cmd_primeiro As System.Windows.Forms.Button
	Public WithEvents frm_move As System.Windows.Forms.GroupBox
	Public WithEvents cmd_cancelar As System.Windows.Forms.Button
	Public WithEvents cmd_ok As System.Windows.Forms.Button
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Friend WithEvents txtNomeIntegracao As System.Windows.Forms.TextBox
	Public WithEvents cboContaDebito As System.Windows.Forms.ComboBox
	Public WithEvents txtContaDebito As System.Windows.Forms.TextBox
	Public WithEvents cboContaCredito As System.Windows.Forms.ComboBox
	Public WithEvents txtContaCredito As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents cboHistoricoPadrao As System.Windows.Forms.ComboBox
	Public WithEvents txtHistoricoPadrao As System.Windows.Forms.TextBox
#End Region 
End Class
