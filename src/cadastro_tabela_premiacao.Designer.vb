<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class cadastro_tabela_premiacao
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_tabela_premiacao))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd_novo = New System.Windows.Forms.Button
        Me.cmd_alterar = New System.Windows.Forms.Button
        Me.cmd_excluir = New System.Windows.Forms.Button
        Me.cmd_sair = New System.Windows.Forms.Button
        Me.cmd_primeiro = New System.Windows.Forms.Button
        Me.cmd_ultimo = New System.Windows.Forms.Button
        Me.cmd_anterior = New System.Windows.Forms.Button
        Me.cmd_proximo = New System.Windows.Forms.Button
        Me.cmd_cancelar = New System.Windows.Forms.Button
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.frm_dados = New System.Windows.Forms.GroupBox
        Me.txt_premiacao_3 = New System.Windows.Forms.TextBox
        Me.txt_percentual_3 = New System.Windows.Forms.TextBox
        Me.txt_premiacao_2 = New System.Windows.Forms.TextBox
        Me.txt_percentual_2 = New System.Windows.Forms.TextBox
        Me.txt_premiacao_1 = New System.Windows.Forms.TextBox
        Me.txt_percentual_1 = New System.Windows.Forms.TextBox
        Me.msk_valor = New System.Windows.Forms.TextBox
        Me.msk_mes_ano = New AxMSMask.AxMaskEdBox
        Me._Label3_7 = New System.Windows.Forms.Label
        Me._Label3_6 = New System.Windows.Forms.Label
        Me._Label3_5 = New System.Windows.Forms.Label
        Me._Label3_4 = New System.Windows.Forms.Label
        Me._Label3_3 = New System.Windows.Forms.Label
        Me._Label3_1 = New System.Windows.Forms.Label
        Me._Label3_0 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me.frm_move = New System.Windows.Forms.GroupBox
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.dgDados = New System.Windows.Forms.DataGrid
        Me.frm_dados.SuspendLayout()
        CType(Me.msk_mes_ano, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm_move.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_novo
        '
        Me.cmd_novo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_novo.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_novo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_novo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Image)
        Me.cmd_novo.Location = New System.Drawing.Point(8, 288)
        Me.cmd_novo.Name = "cmd_novo"
        Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
        Me.cmd_novo.TabIndex = 20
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
        Me.cmd_alterar.Location = New System.Drawing.Point(68, 288)
        Me.cmd_alterar.Name = "cmd_alterar"
        Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_alterar.TabIndex = 21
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
        Me.cmd_excluir.Location = New System.Drawing.Point(128, 288)
        Me.cmd_excluir.Name = "cmd_excluir"
        Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
        Me.cmd_excluir.TabIndex = 22
        Me.cmd_excluir.Text = "&Excluir"
        Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
        '
        'cmd_sair
        '
        Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Image)
        Me.cmd_sair.Location = New System.Drawing.Point(188, 288)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
        Me.cmd_sair.TabIndex = 23
        Me.cmd_sair.Text = "&Sair"
        Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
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
        Me.cmd_primeiro.TabIndex = 25
        Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_primeiro, "Vai para o primeiro registro.")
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
        Me.cmd_ultimo.TabIndex = 28
        Me.cmd_ultimo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_ultimo, "Vai para o último registro.")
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
        Me.cmd_anterior.TabIndex = 26
        Me.cmd_anterior.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_anterior, "Vai para o registro anterior.")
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
        Me.cmd_proximo.TabIndex = 27
        Me.cmd_proximo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_proximo, "Vai para o próximo registro.")
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Image)
        Me.cmd_cancelar.Location = New System.Drawing.Point(396, 288)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_cancelar.TabIndex = 19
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
        Me.cmd_ok.Location = New System.Drawing.Point(336, 288)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
        Me.cmd_ok.TabIndex = 18
        Me.cmd_ok.Text = "&Ok"
        Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
        '
        'frm_dados
        '
        Me.frm_dados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
        Me.frm_dados.Controls.Add(Me.txt_premiacao_3)
        Me.frm_dados.Controls.Add(Me.txt_percentual_3)
        Me.frm_dados.Controls.Add(Me.txt_premiacao_2)
        Me.frm_dados.Controls.Add(Me.txt_percentual_2)
        Me.frm_dados.Controls.Add(Me.txt_premiacao_1)
        Me.frm_dados.Controls.Add(Me.txt_percentual_1)
        Me.frm_dados.Controls.Add(Me.msk_valor)
        Me.frm_dados.Controls.Add(Me.msk_mes_ano)
        Me.frm_dados.Controls.Add(Me._Label3_7)
        Me.frm_dados.Controls.Add(Me._Label3_6)
        Me.frm_dados.Controls.Add(Me._Label3_5)
        Me.frm_dados.Controls.Add(Me._Label3_4)
        Me.frm_dados.Controls.Add(Me._Label3_3)
        Me.frm_dados.Controls.Add(Me._Label3_1)
        Me.frm_dados.Controls.Add(Me._Label3_0)
        Me.frm_dados.Controls.Add(Me._Label3_2)
        Me.frm_dados.Enabled = False
        Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_dados.Location = New System.Drawing.Point(8, 4)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_dados.Size = New System.Drawing.Size(441, 141)
        Me.frm_dados.TabIndex = 0
        Me.frm_dados.TabStop = False
        '
        'txt_premiacao_3
        '
        Me.txt_premiacao_3.AcceptsReturn = True
        Me.txt_premiacao_3.AutoSize = False
        Me.txt_premiacao_3.BackColor = System.Drawing.SystemColors.Window
        Me.txt_premiacao_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_premiacao_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_premiacao_3.Location = New System.Drawing.Point(388, 112)
        Me.txt_premiacao_3.MaxLength = 3
        Me.txt_premiacao_3.Name = "txt_premiacao_3"
        Me.txt_premiacao_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_premiacao_3.Size = New System.Drawing.Size(37, 19)
        Me.txt_premiacao_3.TabIndex = 16
        Me.txt_premiacao_3.Text = ""
        '
        'txt_percentual_3
        '
        Me.txt_percentual_3.AcceptsReturn = True
        Me.txt_percentual_3.AutoSize = False
        Me.txt_percentual_3.BackColor = System.Drawing.SystemColors.Window
        Me.txt_percentual_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_percentual_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_percentual_3.Location = New System.Drawing.Point(156, 112)
        Me.txt_percentual_3.MaxLength = 3
        Me.txt_percentual_3.Name = "txt_percentual_3"
        Me.txt_percentual_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_percentual_3.Size = New System.Drawing.Size(37, 19)
        Me.txt_percentual_3.TabIndex = 14
        Me.txt_percentual_3.Text = ""
        '
        'txt_premiacao_2
        '
        Me.txt_premiacao_2.AcceptsReturn = True
        Me.txt_premiacao_2.AutoSize = False
        Me.txt_premiacao_2.BackColor = System.Drawing.SystemColors.Window
        Me.txt_premiacao_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_premiacao_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_premiacao_2.Location = New System.Drawing.Point(388, 88)
        Me.txt_premiacao_2.MaxLength = 3
        Me.txt_premiacao_2.Name = "txt_premiacao_2"
        Me.txt_premiacao_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_premiacao_2.Size = New System.Drawing.Size(37, 19)
        Me.txt_premiacao_2.TabIndex = 12
        Me.txt_premiacao_2.Text = ""
        '
        'txt_percentual_2
        '
        Me.txt_percentual_2.AcceptsReturn = True
        Me.txt_percentual_2.AutoSize = False
        Me.txt_percentual_2.BackColor = System.Drawing.SystemColors.Window
        Me.txt_percentual_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_percentual_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_percentual_2.Location = New System.Drawing.Point(156, 88)
        Me.txt_percentual_2.MaxLength = 3
        Me.txt_percentual_2.Name = "txt_percentual_2"
        Me.txt_percentual_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_percentual_2.Size = New System.Drawing.Size(37, 19)
        Me.txt_percentual_2.TabIndex = 10
        Me.txt_percentual_2.Text = ""
        '
        'txt_premiacao_1
        '
        Me.txt_premiacao_1.AcceptsReturn = True
        Me.txt_premiacao_1.AutoSize = False
        Me.txt_premiacao_1.BackColor = System.Drawing.SystemColors.Window
        Me.txt_premiacao_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_premiacao_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_premiacao_1.Location = New System.Drawing.Point(388, 64)
        Me.txt_premiacao_1.MaxLength = 3
        Me.txt_premiacao_1.Name = "txt_premiacao_1"
        Me.txt_premiacao_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_premiacao_1.Size = New System.Drawing.Size(37, 19)
        Me.txt_premiacao_1.TabIndex = 8
        Me.txt_premiacao_1.Text = ""
        '
        'txt_percentual_1
        '
        Me.txt_percentual_1.AcceptsReturn = True
        Me.txt_percentual_1.AutoSize = False
        Me.txt_percentual_1.BackColor = System.Drawing.SystemColors.Window
        Me.txt_percentual_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_percentual_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_percentual_1.Location = New System.Drawing.Point(156, 64)
        Me.txt_percentual_1.MaxLength = 3
        Me.txt_percentual_1.Name = "txt_percentual_1"
        Me.txt_percentual_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_percentual_1.Size = New System.Drawing.Size(37, 19)
        Me.txt_percentual_1.TabIndex = 6
        Me.txt_percentual_1.Text = ""
        '
        'msk_valor
        '
        Me.msk_valor.AcceptsReturn = True
        Me.msk_valor.AutoSize = False
        Me.msk_valor.BackColor = System.Drawing.SystemColors.Window
        Me.msk_valor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.msk_valor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.msk_valor.Location = New System.Drawing.Point(156, 40)
        Me.msk_valor.MaxLength = 10
        Me.msk_valor.Name = "msk_valor"
        Me.msk_valor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.msk_valor.Size = New System.Drawing.Size(73, 19)
        Me.msk_valor.TabIndex = 4
        Me.msk_valor.Text = ""
        '
        'msk_mes_ano
        '
        Me.msk_mes_ano.ContainingControl = Me
        Me.msk_mes_ano.Location = New System.Drawing.Point(156, 12)
        Me.msk_mes_ano.Name = "msk_mes_ano"
        Me.msk_mes_ano.OcxState = CType(resources.GetObject("msk_mes_ano.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_mes_ano.Size = New System.Drawing.Size(53, 21)
        Me.msk_mes_ano.TabIndex = 2
        '
        '_Label3_7
        '
        Me._Label3_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_7, CType(7, Short))
        Me._Label3_7.Location = New System.Drawing.Point(304, 112)
        Me._Label3_7.Name = "_Label3_7"
        Me._Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_7.Size = New System.Drawing.Size(80, 17)
        Me._Label3_7.TabIndex = 15
        Me._Label3_7.Text = "Premiação de "
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_6, CType(6, Short))
        Me._Label3_6.Location = New System.Drawing.Point(8, 112)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(148, 17)
        Me._Label3_6.TabIndex = 13
        Me._Label3_6.Text = "Percentual sobre valor base"
        '
        '_Label3_5
        '
        Me._Label3_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_5, CType(5, Short))
        Me._Label3_5.Location = New System.Drawing.Point(304, 88)
        Me._Label3_5.Name = "_Label3_5"
        Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_5.Size = New System.Drawing.Size(80, 17)
        Me._Label3_5.TabIndex = 11
        Me._Label3_5.Text = "Premiação de "
        '
        '_Label3_4
        '
        Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_4, CType(4, Short))
        Me._Label3_4.Location = New System.Drawing.Point(8, 88)
        Me._Label3_4.Name = "_Label3_4"
        Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_4.Size = New System.Drawing.Size(148, 17)
        Me._Label3_4.TabIndex = 9
        Me._Label3_4.Text = "Percentual sobre valor base"
        '
        '_Label3_3
        '
        Me._Label3_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_3, CType(3, Short))
        Me._Label3_3.Location = New System.Drawing.Point(304, 64)
        Me._Label3_3.Name = "_Label3_3"
        Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_3.Size = New System.Drawing.Size(80, 17)
        Me._Label3_3.TabIndex = 7
        Me._Label3_3.Text = "Premiação de "
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(8, 64)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(148, 17)
        Me._Label3_1.TabIndex = 5
        Me._Label3_1.Text = "Percentual sobre valor base"
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(8, 40)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(144, 17)
        Me._Label3_0.TabIndex = 3
        Me._Label3_0.Text = "Valor base p/ premiação"
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(8, 16)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(144, 17)
        Me._Label3_2.TabIndex = 1
        Me._Label3_2.Text = "Mês/Ano da tabela"
        '
        'frm_move
        '
        Me.frm_move.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_move.BackColor = System.Drawing.SystemColors.Control
        Me.frm_move.Controls.Add(Me.cmd_primeiro)
        Me.frm_move.Controls.Add(Me.cmd_ultimo)
        Me.frm_move.Controls.Add(Me.cmd_anterior)
        Me.frm_move.Controls.Add(Me.cmd_proximo)
        Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_move.Location = New System.Drawing.Point(304, 280)
        Me.frm_move.Name = "frm_move"
        Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_move.Size = New System.Drawing.Size(145, 65)
        Me.frm_move.TabIndex = 24
        Me.frm_move.TabStop = False
        '
        'dgDados
        '
        Me.dgDados.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDados.CaptionVisible = False
        Me.dgDados.DataMember = ""
        Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDados.Location = New System.Drawing.Point(8, 148)
        Me.dgDados.Name = "dgDados"
        Me.dgDados.ReadOnly = True
        Me.dgDados.Size = New System.Drawing.Size(444, 132)
        Me.dgDados.TabIndex = 17
        '
        'cadastro_tabela_premiacao
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_sair
        Me.ClientSize = New System.Drawing.Size(458, 353)
        Me.Controls.Add(Me.dgDados)
        Me.Controls.Add(Me.cmd_novo)
        Me.Controls.Add(Me.cmd_alterar)
        Me.Controls.Add(Me.cmd_excluir)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.frm_dados)
        Me.Controls.Add(Me.frm_move)
        Me.Controls.Add(Me.cmd_cancelar)
        Me.Controls.Add(Me.cmd_ok)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(42, 221)
        Me.Name = "cadastro_tabela_premiacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro da Tabela de Premiação"
        Me.frm_dados.ResumeLayout(False)
        CType(Me.msk_mes_ano, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm_move.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmd_novo As System.Windows.Forms.Button
    Public WithEvents cmd_alterar As System.Windows.Forms.Button
    Public WithEvents cmd_excluir As System.Windows.Forms.Button
    Public WithEvents cmd_sair As System.Windows.Forms.Button
    Public WithEvents txt_premiacao_3 As System.Windows.Forms.TextBox
    Public WithEvents txt_percentual_3 As System.Windows.Forms.TextBox
    Public WithEvents txt_premiacao_2 As System.Windows.Forms.TextBox
    Public WithEvents txt_percentual_2 As System.Windows.Forms.TextBox
    Public WithEvents txt_premiacao_1 As System.Windows.Forms.TextBox
    Public WithEvents txt_percentual_1 As System.Windows.Forms.TextBox
    Public WithEvents msk_valor As System.Windows.Forms.TextBox
    Public WithEvents msk_mes_ano As AxMSMask.AxMaskEdBox
    Public WithEvents _Label3_7 As System.Windows.Forms.Label
    Public WithEvents _Label3_6 As System.Windows.Forms.Label
    Public WithEvents _Label3_5 As System.Windows.Forms.Label
    Public WithEvents _Label3_4 As System.Windows.Forms.Label
    Public WithEvents _Label3_3 As System.Windows.Forms.Label
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Public WithEvents frm_dados As System.Windows.Forms.GroupBox
    Public WithEvents cmd_primeiro As System.Windows.Forms.Button
    Public WithEvents cmd_ultimo As System.Windows.Forms.Button
    Public WithEvents cmd_anterior As System.Windows.Forms.Button
    Public WithEvents cmd_proximo As System.Windows.Forms.Button
    Public WithEvents frm_move As System.Windows.Forms.GroupBox
    Public WithEvents cmd_cancelar As System.Windows.Forms.Button
    Public WithEvents cmd_ok As System.Windows.Forms.Button
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Friend WithEvents dgDados As System.Windows.Forms.DataGrid
#End Region 
End Class
