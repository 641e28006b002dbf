Partial Class cadastro_tabela_folha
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_tabela_folha))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmd_novo = New System.Windows.Forms.Button
        Me.cmd_alterar = New System.Windows.Forms.Button
        Me.cmd_excluir = New System.Windows.Forms.Button
        Me.cmd_pesquisa = New System.Windows.Forms.Button
        Me.cmd_sair = New System.Windows.Forms.Button
        Me.cmd_proximo = New System.Windows.Forms.Button
        Me.cmd_anterior = New System.Windows.Forms.Button
        Me.cmd_ultimo = New System.Windows.Forms.Button
        Me.cmd_primeiro = New System.Windows.Forms.Button
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_cancelar = New System.Windows.Forms.Button
        Me.frm_dados = New System.Windows.Forms.GroupBox
        Me.txt_salario_familia_2 = New System.Windows.Forms.TextBox
        Me.txt_acima_de = New System.Windows.Forms.TextBox
        Me.txt_observacao_3 = New System.Windows.Forms.TextBox
        Me.txt_observacao_2 = New System.Windows.Forms.TextBox
        Me.txt_observacao_1 = New System.Windows.Forms.TextBox
        Me.txt_valor_4_b = New System.Windows.Forms.TextBox
        Me.txt_valor_4_a = New System.Windows.Forms.TextBox
        Me.txt_porcentagem_4 = New System.Windows.Forms.TextBox
        Me.txt_valor_3_b = New System.Windows.Forms.TextBox
        Me.txt_valor_3_a = New System.Windows.Forms.TextBox
        Me.txt_porcentagem_3 = New System.Windows.Forms.TextBox
        Me.txt_valor_2_b = New System.Windows.Forms.TextBox
        Me.txt_valor_2_a = New System.Windows.Forms.TextBox
        Me.txt_porcentagem_2 = New System.Windows.Forms.TextBox
        Me.txt_valor_1_b = New System.Windows.Forms.TextBox
        Me.txt_valor_1_a = New System.Windows.Forms.TextBox
        Me.txt_porcentagem_1 = New System.Windows.Forms.TextBox
        Me.txt_cesta_basica = New System.Windows.Forms.TextBox
        Me.txt_salario_familia_1 = New System.Windows.Forms.TextBox
        Me.txt_salario_minimo = New System.Windows.Forms.TextBox
        Me.msk_data = New AxMSMask.AxMaskEdBox
        Me._Label3_14 = New System.Windows.Forms.Label
        Me._Label3_13 = New System.Windows.Forms.Label
        Me.Line12 = New System.Windows.Forms.Label
        Me._Label3_12 = New System.Windows.Forms.Label
        Me._Label3_11 = New System.Windows.Forms.Label
        Me._Label3_10 = New System.Windows.Forms.Label
        Me.Line5 = New System.Windows.Forms.Label
        Me._Label3_9 = New System.Windows.Forms.Label
        Me._Label3_8 = New System.Windows.Forms.Label
        Me._Label3_7 = New System.Windows.Forms.Label
        Me._Label3_4 = New System.Windows.Forms.Label
        Me.Line11 = New System.Windows.Forms.Label
        Me.Line10 = New System.Windows.Forms.Label
        Me.Line9 = New System.Windows.Forms.Label
        Me.Line4 = New System.Windows.Forms.Label
        Me.Line8 = New System.Windows.Forms.Label
        Me.Line7 = New System.Windows.Forms.Label
        Me.Line6 = New System.Windows.Forms.Label
        Me.Line1 = New System.Windows.Forms.Label
        Me.Line3 = New System.Windows.Forms.Label
        Me.Line2 = New System.Windows.Forms.Label
        Me._Label3_3 = New System.Windows.Forms.Label
        Me._Label3_17 = New System.Windows.Forms.Label
        Me._Label3_16 = New System.Windows.Forms.Label
        Me._Label3_0 = New System.Windows.Forms.Label
        Me._Label3_6 = New System.Windows.Forms.Label
        Me._Label3_5 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.frm_move = New System.Windows.Forms.GroupBox
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.frm_dados.SuspendLayout()
        CType(Me.msk_data, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Bitmap)
        Me.cmd_novo.Location = New System.Drawing.Point(8, 360)
        Me.cmd_novo.Name = "cmd_novo"
        Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
        Me.cmd_novo.TabIndex = 42
        Me.cmd_novo.Text = "&Novo"
        Me.cmd_novo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_novo, "Cria um novo registro.")
        '
        'cmd_alterar
        '
        Me.cmd_alterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_alterar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_alterar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_alterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_alterar.Image = CType(resources.GetObject("cmd_alterar.Image"), System.Drawing.Bitmap)
        Me.cmd_alterar.Location = New System.Drawing.Point(68, 360)
        Me.cmd_alterar.Name = "cmd_alterar"
        Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_alterar.TabIndex = 43
        Me.cmd_alterar.Text = "&Alterar"
        Me.cmd_alterar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_alterar, "Altera o registro atual.")
        '
        'cmd_excluir
        '
        Me.cmd_excluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_excluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_excluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_excluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_excluir.Image = CType(resources.GetObject("cmd_excluir.Image"), System.Drawing.Bitmap)
        Me.cmd_excluir.Location = New System.Drawing.Point(128, 360)
        Me.cmd_excluir.Name = "cmd_excluir"
        Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
        Me.cmd_excluir.TabIndex = 44
        Me.cmd_excluir.Text = "&Excluir"
        Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
        '
        'cmd_pesquisa
        '
        Me.cmd_pesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_pesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_pesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_pesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_pesquisa.Image = CType(resources.GetObject("cmd_pesquisa.Image"), System.Drawing.Bitmap)
        Me.cmd_pesquisa.Location = New System.Drawing.Point(188, 360)
        Me.cmd_pesquisa.Name = "cmd_pesquisa"
        Me.cmd_pesquisa.Size = New System.Drawing.Size(53, 57)
        Me.cmd_pesquisa.TabIndex = 45
        Me.cmd_pesquisa.Text = "&Pesq."
        Me.cmd_pesquisa.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_pesquisa, "Pesquisa um registro específico.")
        '
        'cmd_sair
        '
        Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Bitmap)
        Me.cmd_sair.Location = New System.Drawing.Point(248, 360)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
        Me.cmd_sair.TabIndex = 46
        Me.cmd_sair.Text = "&Sair"
        Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
        '
        'cmd_proximo
        '
        Me.cmd_proximo.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_proximo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_proximo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_proximo.Image = CType(resources.GetObject("cmd_proximo.Image"), System.Drawing.Bitmap)
        Me.cmd_proximo.Location = New System.Drawing.Point(80, 16)
        Me.cmd_proximo.Name = "cmd_proximo"
        Me.cmd_proximo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_proximo.Size = New System.Drawing.Size(25, 41)
        Me.cmd_proximo.TabIndex = 50
        Me.cmd_proximo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_proximo, "Vai para o próximo registro.")
        '
        'cmd_anterior
        '
        Me.cmd_anterior.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_anterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_anterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_anterior.Image = CType(resources.GetObject("cmd_anterior.Image"), System.Drawing.Bitmap)
        Me.cmd_anterior.Location = New System.Drawing.Point(40, 16)
        Me.cmd_anterior.Name = "cmd_anterior"
        Me.cmd_anterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_anterior.Size = New System.Drawing.Size(25, 41)
        Me.cmd_anterior.TabIndex = 49
        Me.cmd_anterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_anterior, "Vai para o registro anterior.")
        '
        'cmd_ultimo
        '
        Me.cmd_ultimo.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ultimo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ultimo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ultimo.Image = CType(resources.GetObject("cmd_ultimo.Image"), System.Drawing.Bitmap)
        Me.cmd_ultimo.Location = New System.Drawing.Point(112, 16)
        Me.cmd_ultimo.Name = "cmd_ultimo"
        Me.cmd_ultimo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ultimo.Size = New System.Drawing.Size(25, 41)
        Me.cmd_ultimo.TabIndex = 51
        Me.cmd_ultimo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ultimo, "Vai para o último registro.")
        '
        'cmd_primeiro
        '
        Me.cmd_primeiro.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_primeiro.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_primeiro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_primeiro.Image = CType(resources.GetObject("cmd_primeiro.Image"), System.Drawing.Bitmap)
        Me.cmd_primeiro.Location = New System.Drawing.Point(8, 16)
        Me.cmd_primeiro.Name = "cmd_primeiro"
        Me.cmd_primeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_primeiro.Size = New System.Drawing.Size(25, 41)
        Me.cmd_primeiro.TabIndex = 48
        Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_primeiro, "Vai para o primeiro registro.")
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Bitmap)
        Me.cmd_ok.Location = New System.Drawing.Point(348, 360)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
        Me.cmd_ok.TabIndex = 40
        Me.cmd_ok.Text = "&Ok"
        Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Bitmap)
        Me.cmd_cancelar.Location = New System.Drawing.Point(408, 360)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_cancelar.TabIndex = 41
        Me.cmd_cancelar.Text = "&Cancelar"
        Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
        '
        'frm_dados
        '
        Me.frm_dados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
        Me.frm_dados.Controls.AddRange(New System.Windows.Forms.Control() {Me.txt_salario_familia_2, Me.txt_acima_de, Me.txt_observacao_3, Me.txt_observacao_2, Me.txt_observacao_1, Me.txt_valor_4_b, Me.txt_valor_4_a, Me.txt_porcentagem_4, Me.txt_valor_3_b, Me.txt_valor_3_a, Me.txt_porcentagem_3, Me.txt_valor_2_b, Me.txt_valor_2_a, Me.txt_porcentagem_2, Me.txt_valor_1_b, Me.txt_valor_1_a, Me.txt_porcentagem_1, Me.txt_cesta_basica, Me.txt_salario_familia_1, Me.txt_salario_minimo, Me.msk_data, Me._Label3_14, Me._Label3_13, Me.Line12, Me._Label3_12, Me._Label3_11, Me._Label3_10, Me.Line5, Me._Label3_9, Me._Label3_8, Me._Label3_7, Me._Label3_4, Me.Line11, Me.Line10, Me.Line9, Me.Line4, Me.Line8, Me.Line7, Me.Line6, Me.Line1, Me.Line3, Me.Line2, Me._Label3_3, Me._Label3_17, Me._Label3_16, Me._Label3_0, Me._Label3_6, Me._Label3_5, Me._Label3_2, Me._Label3_1, Me.Label2})
        Me.frm_dados.Enabled = False
        Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_dados.Location = New System.Drawing.Point(8, 0)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_dados.Size = New System.Drawing.Size(453, 353)
        Me.frm_dados.TabIndex = 0
        Me.frm_dados.TabStop = False
        '
        'txt_salario_familia_2
        '
        Me.txt_salario_familia_2.AcceptsReturn = True
        Me.txt_salario_familia_2.AutoSize = False
        Me.txt_salario_familia_2.BackColor = System.Drawing.SystemColors.Window
        Me.txt_salario_familia_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_salario_familia_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_salario_familia_2.Location = New System.Drawing.Point(372, 88)
        Me.txt_salario_familia_2.MaxLength = 10
        Me.txt_salario_familia_2.Name = "txt_salario_familia_2"
        Me.txt_salario_familia_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_salario_familia_2.Size = New System.Drawing.Size(73, 19)
        Me.txt_salario_familia_2.TabIndex = 12
        Me.txt_salario_familia_2.Text = ""
        '
        'txt_acima_de
        '
        Me.txt_acima_de.AcceptsReturn = True
        Me.txt_acima_de.AutoSize = False
        Me.txt_acima_de.BackColor = System.Drawing.SystemColors.Window
        Me.txt_acima_de.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_acima_de.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_acima_de.Location = New System.Drawing.Point(188, 88)
        Me.txt_acima_de.MaxLength = 10
        Me.txt_acima_de.Name = "txt_acima_de"
        Me.txt_acima_de.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_acima_de.Size = New System.Drawing.Size(73, 19)
        Me.txt_acima_de.TabIndex = 10
        Me.txt_acima_de.Text = ""
        '
        'txt_observacao_3
        '
        Me.txt_observacao_3.AcceptsReturn = True
        Me.txt_observacao_3.AutoSize = False
        Me.txt_observacao_3.BackColor = System.Drawing.SystemColors.Window
        Me.txt_observacao_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_observacao_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_observacao_3.Location = New System.Drawing.Point(84, 324)
        Me.txt_observacao_3.MaxLength = 40
        Me.txt_observacao_3.Name = "txt_observacao_3"
        Me.txt_observacao_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_observacao_3.Size = New System.Drawing.Size(357, 19)
        Me.txt_observacao_3.TabIndex = 39
        Me.txt_observacao_3.Text = ""
        '
        'txt_observacao_2
        '
        Me.txt_observacao_2.AcceptsReturn = True
        Me.txt_observacao_2.AutoSize = False
        Me.txt_observacao_2.BackColor = System.Drawing.SystemColors.Window
        Me.txt_observacao_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_observacao_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_observacao_2.Location = New System.Drawing.Point(84, 300)
        Me.txt_observacao_2.MaxLength = 40
        Me.txt_observacao_2.Name = "txt_observacao_2"
        Me.txt_observacao_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_observacao_2.Size = New System.Drawing.Size(357, 19)
        Me.txt_observacao_2.TabIndex = 37
        Me.txt_observacao_2.Text = ""
        '
        'txt_observacao_1
        '
        Me.txt_observacao_1.AcceptsReturn = True
        Me.txt_observacao_1.AutoSize = False
        Me.txt_observacao_1.BackColor = System.Drawing.SystemColors.Window
        Me.txt_observacao_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_observacao_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_observacao_1.Location = New System.Drawing.Point(84, 276)
        Me.txt_observacao_1.MaxLength = 40
        Me.txt_observacao_1.Name = "txt_observacao_1"
        Me.txt_observacao_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_observacao_1.Size = New System.Drawing.Size(357, 19)
        Me.txt_observacao_1.TabIndex = 35
        Me.txt_observacao_1.Text = ""
        '
        'txt_valor_4_b
        '
        Me.txt_valor_4_b.AcceptsReturn = True
        Me.txt_valor_4_b.AutoSize = False
        Me.txt_valor_4_b.BackColor = System.Drawing.SystemColors.Window
        Me.txt_valor_4_b.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_valor_4_b.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_valor_4_b.Location = New System.Drawing.Point(252, 244)
        Me.txt_valor_4_b.MaxLength = 10
        Me.txt_valor_4_b.Name = "txt_valor_4_b"
        Me.txt_valor_4_b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_valor_4_b.Size = New System.Drawing.Size(73, 19)
        Me.txt_valor_4_b.TabIndex = 32
        Me.txt_valor_4_b.Text = ""
        '
        'txt_valor_4_a
        '
        Me.txt_valor_4_a.AcceptsReturn = True
        Me.txt_valor_4_a.AutoSize = False
        Me.txt_valor_4_a.BackColor = System.Drawing.SystemColors.Window
        Me.txt_valor_4_a.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_valor_4_a.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_valor_4_a.Location = New System.Drawing.Point(108, 244)
        Me.txt_valor_4_a.MaxLength = 10
        Me.txt_valor_4_a.Name = "txt_valor_4_a"
        Me.txt_valor_4_a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_valor_4_a.Size = New System.Drawing.Size(73, 19)
        Me.txt_valor_4_a.TabIndex = 31
        Me.txt_valor_4_a.Text = ""
        '
        'txt_porcentagem_4
        '
        Me.txt_porcentagem_4.AcceptsReturn = True
        Me.txt_porcentagem_4.AutoSize = False
        Me.txt_porcentagem_4.BackColor = System.Drawing.SystemColors.Window
        Me.txt_porcentagem_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_porcentagem_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_porcentagem_4.Location = New System.Drawing.Point(384, 244)
        Me.txt_porcentagem_4.MaxLength = 6
        Me.txt_porcentagem_4.Name = "txt_porcentagem_4"
        Me.txt_porcentagem_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_porcentagem_4.Size = New System.Drawing.Size(37, 19)
        Me.txt_porcentagem_4.TabIndex = 33
        Me.txt_porcentagem_4.Text = ""
        '
        'txt_valor_3_b
        '
        Me.txt_valor_3_b.AcceptsReturn = True
        Me.txt_valor_3_b.AutoSize = False
        Me.txt_valor_3_b.BackColor = System.Drawing.SystemColors.Window
        Me.txt_valor_3_b.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_valor_3_b.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_valor_3_b.Location = New System.Drawing.Point(252, 216)
        Me.txt_valor_3_b.MaxLength = 10
        Me.txt_valor_3_b.Name = "txt_valor_3_b"
        Me.txt_valor_3_b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_valor_3_b.Size = New System.Drawing.Size(73, 19)
        Me.txt_valor_3_b.TabIndex = 28
        Me.txt_valor_3_b.Text = ""
        '
        'txt_valor_3_a
        '
        Me.txt_valor_3_a.AcceptsReturn = True
        Me.txt_valor_3_a.AutoSize = False
        Me.txt_valor_3_a.BackColor = System.Drawing.SystemColors.Window
        Me.txt_valor_3_a.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_valor_3_a.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_valor_3_a.Location = New System.Drawing.Point(108, 216)
        Me.txt_valor_3_a.MaxLength = 10
        Me.txt_valor_3_a.Name = "txt_valor_3_a"
        Me.txt_valor_3_a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_valor_3_a.Size = New System.Drawing.Size(73, 19)
        Me.txt_valor_3_a.TabIndex = 27
        Me.txt_valor_3_a.Text = ""
        '
        'txt_porcentagem_3
        '
        Me.txt_porcentagem_3.AcceptsReturn = True
        Me.txt_porcentagem_3.AutoSize = False
        Me.txt_porcentagem_3.BackColor = System.Drawing.SystemColors.Window
        Me.txt_porcentagem_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_porcentagem_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_porcentagem_3.Location = New System.Drawing.Point(384, 216)
        Me.txt_porcentagem_3.MaxLength = 6
        Me.txt_porcentagem_3.Name = "txt_porcentagem_3"
        Me.txt_porcentagem_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_porcentagem_3.Size = New System.Drawing.Size(37, 19)
        Me.txt_porcentagem_3.TabIndex = 29
        Me.txt_porcentagem_3.Text = ""
        '
        'txt_valor_2_b
        '
        Me.txt_valor_2_b.AcceptsReturn = True
        Me.txt_valor_2_b.AutoSize = False
        Me.txt_valor_2_b.BackColor = System.Drawing.SystemColors.Window
        Me.txt_valor_2_b.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_valor_2_b.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_valor_2_b.Location = New System.Drawing.Point(252, 188)
        Me.txt_valor_2_b.MaxLength = 10
        Me.txt_valor_2_b.Name = "txt_valor_2_b"
        Me.txt_valor_2_b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_valor_2_b.Size = New System.Drawing.Size(73, 19)
        Me.txt_valor_2_b.TabIndex = 24
        Me.txt_valor_2_b.Text = ""
        '
        'txt_valor_2_a
        '
        Me.txt_valor_2_a.AcceptsReturn = True
        Me.txt_valor_2_a.AutoSize = False
        Me.txt_valor_2_a.BackColor = System.Drawing.SystemColors.Window
        Me.txt_valor_2_a.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_valor_2_a.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_valor_2_a.Location = New System.Drawing.Point(108, 188)
        Me.txt_valor_2_a.MaxLength = 10
        Me.txt_valor_2_a.Name = "txt_valor_2_a"
        Me.txt_valor_2_a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_valor_2_a.Size = New System.Drawing.Size(73, 19)
        Me.txt_valor_2_a.TabIndex = 23
        Me.txt_valor_2_a.Text = ""
        '
        'txt_porcentagem_2
        '
        Me.txt_porcentagem_2.AcceptsReturn = True
        Me.txt_porcentagem_2.AutoSize = False
        Me.txt_porcentagem_2.BackColor = System.Drawing.SystemColors.Window
        Me.txt_porcentagem_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_porcentagem_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_porcentagem_2.Location = New System.Drawing.Point(384, 188)
        Me.txt_porcentagem_2.MaxLength = 6
        Me.txt_porcentagem_2.Name = "txt_porcentagem_2"
        Me.txt_porcentagem_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_porcentagem_2.Size = New System.Drawing.Size(37, 19)
        Me.txt_porcentagem_2.TabIndex = 25
        Me.txt_porcentagem_2.Text = ""
        '
        'txt_valor_1_b
        '
        Me.txt_valor_1_b.AcceptsReturn = True
        Me.txt_valor_1_b.AutoSize = False
        Me.txt_valor_1_b.BackColor = System.Drawing.SystemColors.Window
        Me.txt_valor_1_b.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_valor_1_b.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_valor_1_b.Location = New System.Drawing.Point(252, 160)
        Me.txt_valor_1_b.MaxLength = 10
        Me.txt_valor_1_b.Name = "txt_valor_1_b"
        Me.txt_valor_1_b.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_valor_1_b.Size = New System.Drawing.Size(73, 19)
        Me.txt_valor_1_b.TabIndex = 20
        Me.txt_valor_1_b.Text = ""
        '
        'txt_valor_1_a
        '
        Me.txt_valor_1_a.AcceptsReturn = True
        Me.txt_valor_1_a.AutoSize = False
        Me.txt_valor_1_a.BackColor = System.Drawing.SystemColors.Window
        Me.txt_valor_1_a.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_valor_1_a.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_valor_1_a.Location = New System.Drawing.Point(108, 160)
        Me.txt_valor_1_a.MaxLength = 10
        Me.txt_valor_1_a.Name = "txt_valor_1_a"
        Me.txt_valor_1_a.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_valor_1_a.Size = New System.Drawing.Size(73, 19)
        Me.txt_valor_1_a.TabIndex = 19
        Me.txt_valor_1_a.Text = ""
        '
        'txt_porcentagem_1
        '
        Me.txt_porcentagem_1.AcceptsReturn = True
        Me.txt_porcentagem_1.AutoSize = False
        Me.txt_porcentagem_1.BackColor = System.Drawing.SystemColors.Window
        Me.txt_porcentagem_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_porcentagem_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_porcentagem_1.Location = New System.Drawing.Point(384, 160)
        Me.txt_porcentagem_1.MaxLength = 6
        Me.txt_porcentagem_1.Name = "txt_porcentagem_1"
        Me.txt_porcentagem_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_porcentagem_1.Size = New System.Drawing.Size(37, 19)
        Me.txt_porcentagem_1.TabIndex = 21
        Me.txt_porcentagem_1.Text = ""
        '
        'txt_cesta_basica
        '
        Me.txt_cesta_basica.AcceptsReturn = True
        Me.txt_cesta_basica.AutoSize = False
        Me.txt_cesta_basica.BackColor = System.Drawing.SystemColors.Window
        Me.txt_cesta_basica.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_cesta_basica.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_cesta_basica.Location = New System.Drawing.Point(372, 28)
        Me.txt_cesta_basica.MaxLength = 10
        Me.txt_cesta_basica.Name = "txt_cesta_basica"
        Me.txt_cesta_basica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_cesta_basica.Size = New System.Drawing.Size(73, 19)
        Me.txt_cesta_basica.TabIndex = 6
        Me.txt_cesta_basica.Text = ""
        '
        'txt_salario_familia_1
        '
        Me.txt_salario_familia_1.AcceptsReturn = True
        Me.txt_salario_familia_1.AutoSize = False
        Me.txt_salario_familia_1.BackColor = System.Drawing.SystemColors.Window
        Me.txt_salario_familia_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_salario_familia_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_salario_familia_1.Location = New System.Drawing.Point(8, 88)
        Me.txt_salario_familia_1.MaxLength = 10
        Me.txt_salario_familia_1.Name = "txt_salario_familia_1"
        Me.txt_salario_familia_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_salario_familia_1.Size = New System.Drawing.Size(73, 19)
        Me.txt_salario_familia_1.TabIndex = 8
        Me.txt_salario_familia_1.Text = ""
        '
        'txt_salario_minimo
        '
        Me.txt_salario_minimo.AcceptsReturn = True
        Me.txt_salario_minimo.AutoSize = False
        Me.txt_salario_minimo.BackColor = System.Drawing.SystemColors.Window
        Me.txt_salario_minimo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_salario_minimo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_salario_minimo.Location = New System.Drawing.Point(188, 28)
        Me.txt_salario_minimo.MaxLength = 10
        Me.txt_salario_minimo.Name = "txt_salario_minimo"
        Me.txt_salario_minimo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_salario_minimo.Size = New System.Drawing.Size(73, 19)
        Me.txt_salario_minimo.TabIndex = 4
        Me.txt_salario_minimo.Text = ""
        '
        'msk_data
        '
        Me.msk_data.ContainingControl = Me
        Me.msk_data.Location = New System.Drawing.Point(8, 28)
        Me.msk_data.Name = "msk_data"
        Me.msk_data.OcxState = CType(resources.GetObject("msk_data.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_data.Size = New System.Drawing.Size(53, 19)
        Me.msk_data.TabIndex = 2
        '
        '_Label3_14
        '
        Me._Label3_14.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_14, CType(14, Short))
        Me._Label3_14.Location = New System.Drawing.Point(360, 72)
        Me._Label3_14.Name = "_Label3_14"
        Me._Label3_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_14.Size = New System.Drawing.Size(88, 17)
        Me._Label3_14.TabIndex = 11
        Me._Label3_14.Text = "Salário &família II"
        '
        '_Label3_13
        '
        Me._Label3_13.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_13, CType(13, Short))
        Me._Label3_13.Location = New System.Drawing.Point(188, 72)
        Me._Label3_13.Name = "_Label3_13"
        Me._Label3_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_13.Size = New System.Drawing.Size(68, 17)
        Me._Label3_13.TabIndex = 9
        Me._Label3_13.Text = "Acima de"
        '
        'Line12
        '
        Me.Line12.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line12.Location = New System.Drawing.Point(8, 116)
        Me.Line12.Name = "Line12"
        Me.Line12.Size = New System.Drawing.Size(436, 1)
        Me.Line12.TabIndex = 40
        '
        '_Label3_12
        '
        Me._Label3_12.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_12, CType(12, Short))
        Me._Label3_12.Location = New System.Drawing.Point(8, 324)
        Me._Label3_12.Name = "_Label3_12"
        Me._Label3_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_12.Size = New System.Drawing.Size(77, 17)
        Me._Label3_12.TabIndex = 38
        Me._Label3_12.Text = "Observação 3"
        '
        '_Label3_11
        '
        Me._Label3_11.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_11, CType(11, Short))
        Me._Label3_11.Location = New System.Drawing.Point(8, 300)
        Me._Label3_11.Name = "_Label3_11"
        Me._Label3_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_11.Size = New System.Drawing.Size(77, 17)
        Me._Label3_11.TabIndex = 36
        Me._Label3_11.Text = "Observação 2"
        '
        '_Label3_10
        '
        Me._Label3_10.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_10, CType(10, Short))
        Me._Label3_10.Location = New System.Drawing.Point(8, 276)
        Me._Label3_10.Name = "_Label3_10"
        Me._Label3_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_10.Size = New System.Drawing.Size(77, 17)
        Me._Label3_10.TabIndex = 34
        Me._Label3_10.Text = "Observação 1"
        '
        'Line5
        '
        Me.Line5.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line5.Location = New System.Drawing.Point(444, 116)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(1, 152)
        Me.Line5.TabIndex = 41
        '
        '_Label3_9
        '
        Me._Label3_9.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_9, CType(9, Short))
        Me._Label3_9.Location = New System.Drawing.Point(20, 248)
        Me._Label3_9.Name = "_Label3_9"
        Me._Label3_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_9.Size = New System.Drawing.Size(41, 17)
        Me._Label3_9.TabIndex = 30
        Me._Label3_9.Text = "Faixa &4"
        '
        '_Label3_8
        '
        Me._Label3_8.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_8, CType(8, Short))
        Me._Label3_8.Location = New System.Drawing.Point(20, 220)
        Me._Label3_8.Name = "_Label3_8"
        Me._Label3_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_8.Size = New System.Drawing.Size(41, 17)
        Me._Label3_8.TabIndex = 26
        Me._Label3_8.Text = "Faixa &3"
        '
        '_Label3_7
        '
        Me._Label3_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_7, CType(7, Short))
        Me._Label3_7.Location = New System.Drawing.Point(20, 192)
        Me._Label3_7.Name = "_Label3_7"
        Me._Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_7.Size = New System.Drawing.Size(41, 17)
        Me._Label3_7.TabIndex = 22
        Me._Label3_7.Text = "Faixa &2"
        '
        '_Label3_4
        '
        Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_4, CType(4, Short))
        Me._Label3_4.Location = New System.Drawing.Point(20, 140)
        Me._Label3_4.Name = "_Label3_4"
        Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_4.Size = New System.Drawing.Size(41, 13)
        Me._Label3_4.TabIndex = 14
        Me._Label3_4.Text = "Faixas"
        '
        'Line11
        '
        Me.Line11.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line11.Location = New System.Drawing.Point(8, 240)
        Me.Line11.Name = "Line11"
        Me.Line11.Size = New System.Drawing.Size(436, 1)
        Me.Line11.TabIndex = 42
        '
        'Line10
        '
        Me.Line10.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line10.Location = New System.Drawing.Point(8, 212)
        Me.Line10.Name = "Line10"
        Me.Line10.Size = New System.Drawing.Size(436, 1)
        Me.Line10.TabIndex = 43
        '
        'Line9
        '
        Me.Line9.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line9.Location = New System.Drawing.Point(8, 184)
        Me.Line9.Name = "Line9"
        Me.Line9.Size = New System.Drawing.Size(436, 1)
        Me.Line9.TabIndex = 44
        '
        'Line4
        '
        Me.Line4.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line4.Location = New System.Drawing.Point(8, 156)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(436, 1)
        Me.Line4.TabIndex = 45
        '
        'Line8
        '
        Me.Line8.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line8.Location = New System.Drawing.Point(360, 136)
        Me.Line8.Name = "Line8"
        Me.Line8.Size = New System.Drawing.Size(1, 132)
        Me.Line8.TabIndex = 46
        '
        'Line7
        '
        Me.Line7.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line7.Location = New System.Drawing.Point(216, 136)
        Me.Line7.Name = "Line7"
        Me.Line7.Size = New System.Drawing.Size(1, 132)
        Me.Line7.TabIndex = 47
        '
        'Line6
        '
        Me.Line6.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line6.Location = New System.Drawing.Point(72, 136)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(1, 132)
        Me.Line6.TabIndex = 48
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Location = New System.Drawing.Point(8, 116)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1, 152)
        Me.Line1.TabIndex = 49
        '
        'Line3
        '
        Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line3.Location = New System.Drawing.Point(8, 136)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(436, 1)
        Me.Line3.TabIndex = 50
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Location = New System.Drawing.Point(8, 268)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(436, 1)
        Me.Line2.TabIndex = 51
        '
        '_Label3_3
        '
        Me._Label3_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_3, CType(3, Short))
        Me._Label3_3.Location = New System.Drawing.Point(20, 164)
        Me._Label3_3.Name = "_Label3_3"
        Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_3.Size = New System.Drawing.Size(41, 17)
        Me._Label3_3.TabIndex = 18
        Me._Label3_3.Text = "Faixa &1"
        '
        '_Label3_17
        '
        Me._Label3_17.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_17, CType(17, Short))
        Me._Label3_17.Location = New System.Drawing.Point(368, 140)
        Me._Label3_17.Name = "_Label3_17"
        Me._Label3_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_17.Size = New System.Drawing.Size(69, 17)
        Me._Label3_17.TabIndex = 17
        Me._Label3_17.Text = "Porcentagem"
        Me._Label3_17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label3_16
        '
        Me._Label3_16.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_16, CType(16, Short))
        Me._Label3_16.Location = New System.Drawing.Point(256, 140)
        Me._Label3_16.Name = "_Label3_16"
        Me._Label3_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_16.Size = New System.Drawing.Size(65, 17)
        Me._Label3_16.TabIndex = 16
        Me._Label3_16.Text = "Valor final"
        Me._Label3_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(112, 140)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(65, 17)
        Me._Label3_0.TabIndex = 15
        Me._Label3_0.Text = "Valor inicial"
        Me._Label3_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_6, CType(6, Short))
        Me._Label3_6.Location = New System.Drawing.Point(364, 12)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(76, 17)
        Me._Label3_6.TabIndex = 5
        Me._Label3_6.Text = "Cesta &básica"
        Me._Label3_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label3_5
        '
        Me._Label3_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_5, CType(5, Short))
        Me._Label3_5.Location = New System.Drawing.Point(8, 72)
        Me._Label3_5.Name = "_Label3_5"
        Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_5.Size = New System.Drawing.Size(88, 17)
        Me._Label3_5.TabIndex = 7
        Me._Label3_5.Text = "Salário &família I"
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(8, 12)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(104, 17)
        Me._Label3_2.TabIndex = 1
        Me._Label3_2.Text = "Mês/Ano da &tabela"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(188, 12)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(88, 17)
        Me._Label3_1.TabIndex = 3
        Me._Label3_1.Text = "Salário &mínimo"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Location = New System.Drawing.Point(192, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(65, 21)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "I.N.S.S."
        '
        'frm_move
        '
        Me.frm_move.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_move.BackColor = System.Drawing.SystemColors.Control
        Me.frm_move.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmd_proximo, Me.cmd_anterior, Me.cmd_ultimo, Me.cmd_primeiro})
        Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_move.Location = New System.Drawing.Point(316, 352)
        Me.frm_move.Name = "frm_move"
        Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_move.Size = New System.Drawing.Size(145, 65)
        Me.frm_move.TabIndex = 47
        Me.frm_move.TabStop = False
        '
        'cadastro_tabela_folha
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_sair
        Me.ClientSize = New System.Drawing.Size(469, 425)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmd_novo, Me.cmd_alterar, Me.cmd_excluir, Me.cmd_pesquisa, Me.cmd_sair, Me.frm_dados, Me.frm_move, Me.cmd_ok, Me.cmd_cancelar})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(8, 125)
        Me.Name = "cadastro_tabela_folha"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro da Tabela da Folha"
        Me.frm_dados.ResumeLayout(False)
        CType(Me.msk_data, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm_move.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub
	Public WithEvents cmd_novo As System.Windows.Forms.Button
	Public WithEvents cmd_alterar As System.Windows.Forms.Button
	Public WithEvents cmd_excluir As System.Windows.Forms.Button
	Public WithEvents cmd_pesquisa As System.Windows.Forms.Button
	Public WithEvents cmd_sair As System.Windows.Forms.Button
	Public WithEvents txt_salario_familia_2 As System.Windows.Forms.TextBox
	Public WithEvents txt_acima_de As System.Windows.Forms.TextBox
    Public WithEvents txt_observacao_3 As System.Windows.Forms.TextBox
	Public WithEvents txt_observacao_2 As System.Windows.Forms.TextBox
	Public WithEvents txt_observacao_1 As System.Windows.Forms.TextBox
	Public WithEvents txt_valor_4_b As System.Windows.Forms.TextBox
	Public WithEvents txt_valor_4_a As System.Windows.Forms.TextBox
	Public WithEvents txt_porcentagem_4 As System.Windows.Forms.TextBox
	Public WithEvents txt_valor_3_b As System.Windows.Forms.TextBox
	Public WithEvents txt_valor_3_a As System.Windows.Forms.TextBox
	Public WithEvents txt_porcentagem_3 As System.Windows.Forms.TextBox
	Public WithEvents txt_valor_2_b As System.Windows.Forms.TextBox
	Public WithEvents txt_valor_2_a As System.Windows.Forms.TextBox
	Public WithEvents txt_porcentagem_2 As System.Windows.Forms.TextBox
	Public WithEvents txt_valor_1_b As System.Windows.Forms.TextBox
	Public WithEvents txt_valor_1_a As System.Windows.Forms.TextBox
	Public WithEvents txt_porcentagem_1 As System.Windows.Forms.TextBox
	Public WithEvents txt_cesta_basica As System.Windows.Forms.TextBox
	Public WithEvents txt_salario_familia_1 As System.Windows.Forms.TextBox
	Public WithEvents txt_salario_minimo As System.Windows.Forms.TextBox
	Public WithEvents msk_data As AxMSMask.AxMaskEdBox
	Public WithEvents _Label3_14 As System.Windows.Forms.Label
	Public WithEvents _Label3_13 As System.Windows.Forms.Label
	Public WithEvents Line12 As System.Windows.Forms.Label
	Public WithEvents _Label3_12 As System.Windows.Forms.Label
	Public WithEvents _Label3_11 As System.Windows.Forms.Label
	Public WithEvents _Label3_10 As System.Windows.Forms.Label
	Public WithEvents Line5 As System.Windows.Forms.Label
	Public WithEvents _Label3_9 As System.Windows.Forms.Label
	Public WithEvents _Label3_8 As System.Windows.Forms.Label
	Public WithEvents _Label3_7 As System.Windows.Forms.Label
	Public WithEvents _Label3_4 As System.Windows.Forms.Label
	Public WithEvents Line11 As System.Windows.Forms.Label
	Public WithEvents Line10 As System.Windows.Forms.Label
	Public WithEvents Line9 As System.Windows.Forms.Label
	Public WithEvents Line4 As System.Windows.Forms.Label
	Public WithEvents Line8 As System.Windows.Forms.Label
	Public WithEvents Line7 As System.Windows.Forms.Label
	Public WithEvents Line6 As System.Windows.Forms.Label
	Public WithEvents Line1 As System.Windows.Forms.Label
	Public WithEvents Line3 As System.Windows.Forms.Label
	Public WithEvents Line2 As System.Windows.Forms.Label
	Public WithEvents _Label3_3 As System.Windows.Forms.Label
	Public WithEvents _Label3_17 As System.Windows.Forms.Label
	Public WithEvents _Label3_16 As System.Windows.Forms.Label
	Public WithEvents _Label3_0 As System.Windows.Forms.Label
	Public WithEvents _Label3_6 As System.Windows.Forms.Label
	Public WithEvents _Label3_5 As System.Windows.Forms.Label
	Public WithEvents _Label3_2 As System.Windows.Forms.Label
	Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents frm_dados As System.Windows.Forms.GroupBox
    Public WithEvents cmd_proximo As System.Windows.Forms.Button
    Public WithEvents cmd_anterior As System.Windows.Forms.Button
    Public WithEvents cmd_ultimo As System.Windows.Forms.Button
    Public WithEvents cmd_primeiro As System.Windows.Forms.Button
    Public WithEvents frm_move As System.Windows.Forms.GroupBox
    Public WithEvents cmd_ok As System.Windows.Forms.Button
    Public WithEvents cmd_cancelar As System.Windows.Forms.Button
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region
End Class
