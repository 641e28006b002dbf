Partial Class cadastro_tabela_vencimento
#Region "Windows Form Designer generated code "
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_tabela_vencimento))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmd_primeiro = New System.Windows.Forms.Button
        Me.cmd_ultimo = New System.Windows.Forms.Button
        Me.cmd_anterior = New System.Windows.Forms.Button
        Me.cmd_proximo = New System.Windows.Forms.Button
        Me.cmd_novo = New System.Windows.Forms.Button
        Me.cmd_alterar = New System.Windows.Forms.Button
        Me.cmd_excluir = New System.Windows.Forms.Button
        Me.cmd_sair = New System.Windows.Forms.Button
        Me.cmd_cancelar = New System.Windows.Forms.Button
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.frm_move = New System.Windows.Forms.GroupBox
        Me.frm_dados = New System.Windows.Forms.GroupBox
        Me.txt_dia_3_f = New System.Windows.Forms.TextBox
        Me.txt_dia_3_i = New System.Windows.Forms.TextBox
        Me.txt_dia_3_v = New System.Windows.Forms.TextBox
        Me.txt_dia_2_v = New System.Windows.Forms.TextBox
        Me.txt_dia_2_i = New System.Windows.Forms.TextBox
        Me.txt_dia_2_f = New System.Windows.Forms.TextBox
        Me.txt_dia_1_v = New System.Windows.Forms.TextBox
        Me.txt_dia_1_f = New System.Windows.Forms.TextBox
        Me.txt_dia_1_i = New System.Windows.Forms.TextBox
        Me.txt_codigo = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.dgDados = New System.Windows.Forms.DataGrid
        Me.frm_move.SuspendLayout()
        Me.frm_dados.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.cmd_primeiro.TabIndex = 29
        Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_primeiro, "Vai para o primeiro registro.")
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
        Me.cmd_ultimo.TabIndex = 32
        Me.cmd_ultimo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ultimo, "Vai para o último registro.")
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
        Me.cmd_anterior.TabIndex = 30
        Me.cmd_anterior.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_anterior, "Vai para o registro anterior.")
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
        Me.cmd_proximo.TabIndex = 31
        Me.cmd_proximo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_proximo, "Vai para o próximo registro.")
        '
        'cmd_novo
        '
        Me.cmd_novo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_novo.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_novo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_novo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Bitmap)
        Me.cmd_novo.Location = New System.Drawing.Point(8, 264)
        Me.cmd_novo.Name = "cmd_novo"
        Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
        Me.cmd_novo.TabIndex = 24
        Me.cmd_novo.Text = "&Novo"
        Me.cmd_novo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_novo, "Cria um novo registro.")
        '
        'cmd_alterar
        '
        Me.cmd_alterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_alterar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_alterar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_alterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_alterar.Image = CType(resources.GetObject("cmd_alterar.Image"), System.Drawing.Bitmap)
        Me.cmd_alterar.Location = New System.Drawing.Point(68, 264)
        Me.cmd_alterar.Name = "cmd_alterar"
        Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_alterar.TabIndex = 25
        Me.cmd_alterar.Text = "&Alterar"
        Me.cmd_alterar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_alterar, "Altera o registro atual.")
        '
        'cmd_excluir
        '
        Me.cmd_excluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_excluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_excluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_excluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_excluir.Image = CType(resources.GetObject("cmd_excluir.Image"), System.Drawing.Bitmap)
        Me.cmd_excluir.Location = New System.Drawing.Point(128, 264)
        Me.cmd_excluir.Name = "cmd_excluir"
        Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
        Me.cmd_excluir.TabIndex = 26
        Me.cmd_excluir.Text = "&Excluir"
        Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
        '
        'cmd_sair
        '
        Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Bitmap)
        Me.cmd_sair.Location = New System.Drawing.Point(188, 264)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
        Me.cmd_sair.TabIndex = 27
        Me.cmd_sair.Text = "&Sair"
        Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Bitmap)
        Me.cmd_cancelar.Location = New System.Drawing.Point(396, 264)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_cancelar.TabIndex = 23
        Me.cmd_cancelar.Text = "&Cancelar"
        Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Bitmap)
        Me.cmd_ok.Location = New System.Drawing.Point(336, 264)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
        Me.cmd_ok.TabIndex = 22
        Me.cmd_ok.Text = "&Ok"
        Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
        '
        'frm_move
        '
        Me.frm_move.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_move.BackColor = System.Drawing.SystemColors.Control
        Me.frm_move.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmd_primeiro, Me.cmd_ultimo, Me.cmd_anterior, Me.cmd_proximo})
        Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_move.Location = New System.Drawing.Point(304, 256)
        Me.frm_move.Name = "frm_move"
        Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_move.Size = New System.Drawing.Size(145, 65)
        Me.frm_move.TabIndex = 28
        Me.frm_move.TabStop = False
        '
        'frm_dados
        '
        Me.frm_dados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
        Me.frm_dados.Controls.AddRange(New System.Windows.Forms.Control() {Me.txt_dia_3_f, Me.txt_dia_3_i, Me.txt_dia_3_v, Me.txt_dia_2_v, Me.txt_dia_2_i, Me.txt_dia_2_f, Me.txt_dia_1_v, Me.txt_dia_1_f, Me.txt_dia_1_i, Me.txt_codigo, Me.Label8, Me.Label7, Me.Label6, Me.Label5, Me.Label2, Me.Label1, Me.Label15, Me.Label14, Me._Label3_2, Me.Label4})
        Me.frm_dados.Enabled = False
        Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_dados.Location = New System.Drawing.Point(8, 4)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_dados.Size = New System.Drawing.Size(441, 117)
        Me.frm_dados.TabIndex = 0
        Me.frm_dados.TabStop = False
        '
        'txt_dia_3_f
        '
        Me.txt_dia_3_f.AcceptsReturn = True
        Me.txt_dia_3_f.AutoSize = False
        Me.txt_dia_3_f.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dia_3_f.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dia_3_f.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dia_3_f.Location = New System.Drawing.Point(216, 88)
        Me.txt_dia_3_f.MaxLength = 2
        Me.txt_dia_3_f.Name = "txt_dia_3_f"
        Me.txt_dia_3_f.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dia_3_f.Size = New System.Drawing.Size(29, 19)
        Me.txt_dia_3_f.TabIndex = 18
        Me.txt_dia_3_f.Text = ""
        '
        'txt_dia_3_i
        '
        Me.txt_dia_3_i.AcceptsReturn = True
        Me.txt_dia_3_i.AutoSize = False
        Me.txt_dia_3_i.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dia_3_i.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dia_3_i.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dia_3_i.Location = New System.Drawing.Point(68, 88)
        Me.txt_dia_3_i.MaxLength = 2
        Me.txt_dia_3_i.Name = "txt_dia_3_i"
        Me.txt_dia_3_i.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dia_3_i.Size = New System.Drawing.Size(29, 19)
        Me.txt_dia_3_i.TabIndex = 16
        Me.txt_dia_3_i.Text = ""
        '
        'txt_dia_3_v
        '
        Me.txt_dia_3_v.AcceptsReturn = True
        Me.txt_dia_3_v.AutoSize = False
        Me.txt_dia_3_v.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dia_3_v.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dia_3_v.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dia_3_v.Location = New System.Drawing.Point(388, 88)
        Me.txt_dia_3_v.MaxLength = 2
        Me.txt_dia_3_v.Name = "txt_dia_3_v"
        Me.txt_dia_3_v.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dia_3_v.Size = New System.Drawing.Size(29, 19)
        Me.txt_dia_3_v.TabIndex = 20
        Me.txt_dia_3_v.Text = ""
        '
        'txt_dia_2_v
        '
        Me.txt_dia_2_v.AcceptsReturn = True
        Me.txt_dia_2_v.AutoSize = False
        Me.txt_dia_2_v.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dia_2_v.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dia_2_v.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dia_2_v.Location = New System.Drawing.Point(388, 64)
        Me.txt_dia_2_v.MaxLength = 2
        Me.txt_dia_2_v.Name = "txt_dia_2_v"
        Me.txt_dia_2_v.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dia_2_v.Size = New System.Drawing.Size(29, 19)
        Me.txt_dia_2_v.TabIndex = 14
        Me.txt_dia_2_v.Text = ""
        '
        'txt_dia_2_i
        '
        Me.txt_dia_2_i.AcceptsReturn = True
        Me.txt_dia_2_i.AutoSize = False
        Me.txt_dia_2_i.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dia_2_i.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dia_2_i.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dia_2_i.Location = New System.Drawing.Point(68, 64)
        Me.txt_dia_2_i.MaxLength = 2
        Me.txt_dia_2_i.Name = "txt_dia_2_i"
        Me.txt_dia_2_i.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dia_2_i.Size = New System.Drawing.Size(29, 19)
        Me.txt_dia_2_i.TabIndex = 10
        Me.txt_dia_2_i.Text = ""
        '
        'txt_dia_2_f
        '
        Me.txt_dia_2_f.AcceptsReturn = True
        Me.txt_dia_2_f.AutoSize = False
        Me.txt_dia_2_f.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dia_2_f.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dia_2_f.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dia_2_f.Location = New System.Drawing.Point(216, 64)
        Me.txt_dia_2_f.MaxLength = 2
        Me.txt_dia_2_f.Name = "txt_dia_2_f"
        Me.txt_dia_2_f.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dia_2_f.Size = New System.Drawing.Size(29, 19)
        Me.txt_dia_2_f.TabIndex = 12
        Me.txt_dia_2_f.Text = ""
        '
        'txt_dia_1_v
        '
        Me.txt_dia_1_v.AcceptsReturn = True
        Me.txt_dia_1_v.AutoSize = False
        Me.txt_dia_1_v.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dia_1_v.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dia_1_v.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dia_1_v.Location = New System.Drawing.Point(388, 40)
        Me.txt_dia_1_v.MaxLength = 2
        Me.txt_dia_1_v.Name = "txt_dia_1_v"
        Me.txt_dia_1_v.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dia_1_v.Size = New System.Drawing.Size(29, 19)
        Me.txt_dia_1_v.TabIndex = 8
        Me.txt_dia_1_v.Text = ""
        '
        'txt_dia_1_f
        '
        Me.txt_dia_1_f.AcceptsReturn = True
        Me.txt_dia_1_f.AutoSize = False
        Me.txt_dia_1_f.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dia_1_f.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dia_1_f.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dia_1_f.Location = New System.Drawing.Point(216, 40)
        Me.txt_dia_1_f.MaxLength = 2
        Me.txt_dia_1_f.Name = "txt_dia_1_f"
        Me.txt_dia_1_f.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dia_1_f.Size = New System.Drawing.Size(29, 19)
        Me.txt_dia_1_f.TabIndex = 6
        Me.txt_dia_1_f.Text = ""
        '
        'txt_dia_1_i
        '
        Me.txt_dia_1_i.AcceptsReturn = True
        Me.txt_dia_1_i.AutoSize = False
        Me.txt_dia_1_i.BackColor = System.Drawing.SystemColors.Window
        Me.txt_dia_1_i.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_dia_1_i.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_dia_1_i.Location = New System.Drawing.Point(68, 40)
        Me.txt_dia_1_i.MaxLength = 2
        Me.txt_dia_1_i.Name = "txt_dia_1_i"
        Me.txt_dia_1_i.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_dia_1_i.Size = New System.Drawing.Size(29, 19)
        Me.txt_dia_1_i.TabIndex = 4
        Me.txt_dia_1_i.Text = ""
        '
        'txt_codigo
        '
        Me.txt_codigo.AcceptsReturn = True
        Me.txt_codigo.AutoSize = False
        Me.txt_codigo.BackColor = System.Drawing.SystemColors.Window
        Me.txt_codigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_codigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_codigo.Location = New System.Drawing.Point(136, 16)
        Me.txt_codigo.MaxLength = 3
        Me.txt_codigo.Name = "txt_codigo"
        Me.txt_codigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_codigo.Size = New System.Drawing.Size(29, 19)
        Me.txt_codigo.TabIndex = 2
        Me.txt_codigo.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(168, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(40, 17)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "ao dia"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(56, 17)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Do dia"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(280, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(104, 17)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "vencimento + x dias"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(280, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(104, 17)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "vencimento + x dias"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(56, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Do dia"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(168, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(40, 17)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "ao dia"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(280, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(104, 17)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "vencimento + x dias"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(168, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(40, 17)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "ao dia"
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
        Me._Label3_2.Size = New System.Drawing.Size(124, 17)
        Me._Label3_2.TabIndex = 1
        Me._Label3_2.Text = "Código do Vencimento"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(56, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Do dia"
        '
        'dgDados
        '
        Me.dgDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDados.CaptionVisible = False
        Me.dgDados.DataMember = ""
        Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDados.Location = New System.Drawing.Point(8, 124)
        Me.dgDados.Name = "dgDados"
        Me.dgDados.ReadOnly = True
        Me.dgDados.Size = New System.Drawing.Size(444, 132)
        Me.dgDados.TabIndex = 29
        '
        'cadastro_tabela_vencimento
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_sair
        Me.ClientSize = New System.Drawing.Size(457, 325)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgDados, Me.frm_move, Me.cmd_novo, Me.cmd_alterar, Me.cmd_excluir, Me.cmd_sair, Me.frm_dados, Me.cmd_cancelar, Me.cmd_ok})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(42, 221)
        Me.Name = "cadastro_tabela_vencimento"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro da Tabela de Vencimento"
        Me.frm_move.ResumeLayout(False)
        Me.frm_dados.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
		Public WithEvents cmd_primeiro As System.Windows.Forms.Button
		Public WithEvents cmd_ultimo As System.Windows.Forms.Button
		Public WithEvents cmd_anterior As System.Windows.Forms.Button
		Public WithEvents cmd_proximo As System.Windows.Forms.Button
		Public WithEvents frm_move As System.Windows.Forms.GroupBox
		Public WithEvents cmd_novo As System.Windows.Forms.Button
		Public WithEvents cmd_alterar As System.Windows.Forms.Button
		Public WithEvents cmd_excluir As System.Windows.Forms.Button
		Public WithEvents cmd_sair As System.Windows.Forms.Button
		Public WithEvents txt_dia_3_f As System.Windows.Forms.TextBox
		Public WithEvents txt_dia_3_i As System.Windows.Forms.TextBox
		Public WithEvents txt_dia_3_v As System.Windows.Forms.TextBox
		Public WithEvents txt_dia_2_v As System.Windows.Forms.TextBox
		Public WithEvents txt_dia_2_i As System.Windows.Forms.TextBox
		Public WithEvents txt_dia_2_f As System.Windows.Forms.TextBox
		Public WithEvents txt_dia_1_v As System.Windows.Forms.TextBox
		Public WithEvents txt_dia_1_f As System.Windows.Forms.TextBox
		Public WithEvents txt_dia_1_i As System.Windows.Forms.TextBox
		Public WithEvents txt_codigo As System.Windows.Forms.TextBox
		Public WithEvents Label8 As System.Windows.Forms.Label
		Public WithEvents Label7 As System.Windows.Forms.Label
		Public WithEvents Label6 As System.Windows.Forms.Label
		Public WithEvents Label5 As System.Windows.Forms.Label
		Public WithEvents Label2 As System.Windows.Forms.Label
		Public WithEvents Label1 As System.Windows.Forms.Label
		Public WithEvents Label15 As System.Windows.Forms.Label
		Public WithEvents Label14 As System.Windows.Forms.Label
		Public WithEvents _Label3_2 As System.Windows.Forms.Label
		Public WithEvents Label4 As System.Windows.Forms.Label
		Public WithEvents frm_dados As System.Windows.Forms.GroupBox
		Public WithEvents cmd_cancelar As System.Windows.Forms.Button
		Public WithEvents cmd_ok As System.Windows.Forms.Button
		Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents dgDados As System.Windows.Forms.DataGrid
    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region 
End Class
