<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class cadastro_programa
#Region "Código gerado pelo Windows Form Designer "
	Inherits System.Windows.Forms.Form
	
	'Descartar substituições de formulário para limpar a lista de componentes.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmd_novo As System.Windows.Forms.Button
	Public WithEvents cmd_alterar As System.Windows.Forms.Button
	Public WithEvents cmd_excluir As System.Windows.Forms.Button
	Public WithEvents cmd_pesquisa As System.Windows.Forms.Button
	Public WithEvents cmd_sair As System.Windows.Forms.Button
	Public WithEvents txt_configuravel As System.Windows.Forms.TextBox
	Public WithEvents txt_observacao As System.Windows.Forms.TextBox
	Public WithEvents txt_disco As System.Windows.Forms.TextBox
	Public WithEvents txt_interno As System.Windows.Forms.TextBox
	Public WithEvents cbo_tipo As System.Windows.Forms.ComboBox
	Public WithEvents txt_menu As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents _Label3_1 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents frm_dados As System.Windows.Forms.GroupBox
	Public WithEvents cmd_proximo As System.Windows.Forms.Button
	Public WithEvents cmd_anterior As System.Windows.Forms.Button
	Public WithEvents cmd_ultimo As System.Windows.Forms.Button
	Public WithEvents cmd_primeiro As System.Windows.Forms.Button
	Public WithEvents frm_move As System.Windows.Forms.GroupBox
	Public WithEvents cmd_cancelar As System.Windows.Forms.Button
	Public WithEvents cmd_ok As System.Windows.Forms.Button
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_programa))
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
		Me.cmd_cancelar = New System.Windows.Forms.Button
		Me.cmd_ok = New System.Windows.Forms.Button
		Me.frm_dados = New System.Windows.Forms.GroupBox
		Me.txt_configuravel = New System.Windows.Forms.TextBox
		Me.txt_observacao = New System.Windows.Forms.TextBox
		Me.txt_disco = New System.Windows.Forms.TextBox
		Me.txt_interno = New System.Windows.Forms.TextBox
		Me.cbo_tipo = New System.Windows.Forms.ComboBox
		Me.txt_menu = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me._Label3_1 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.frm_move = New System.Windows.Forms.GroupBox
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
		Me.frm_dados.SuspendLayout()
		Me.frm_move.SuspendLayout()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmd_novo
		'
		Me.cmd_novo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.cmd_novo.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_novo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_novo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Bitmap)
		Me.cmd_novo.Location = New System.Drawing.Point(8, 240)
		Me.cmd_novo.Name = "cmd_novo"
		Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
		Me.cmd_novo.TabIndex = 15
		Me.cmd_novo.Text = "&Novo"
		Me.cmd_novo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_novo, "Cria um novo registro.")
		'
		'cmd_alterar
		'
		Me.cmd_alterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.cmd_alterar.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_alterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_alterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_alterar.Image = CType(resources.GetObject("cmd_alterar.Image"), System.Drawing.Bitmap)
		Me.cmd_alterar.Location = New System.Drawing.Point(68, 240)
		Me.cmd_alterar.Name = "cmd_alterar"
		Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
		Me.cmd_alterar.TabIndex = 16
		Me.cmd_alterar.Text = "&Alterar"
		Me.cmd_alterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_alterar, "Altera o registro atual.")
		'
		'cmd_excluir
		'
		Me.cmd_excluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.cmd_excluir.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_excluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_excluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_excluir.Image = CType(resources.GetObject("cmd_excluir.Image"), System.Drawing.Bitmap)
		Me.cmd_excluir.Location = New System.Drawing.Point(128, 240)
		Me.cmd_excluir.Name = "cmd_excluir"
		Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
		Me.cmd_excluir.TabIndex = 17
		Me.cmd_excluir.Text = "&Excluir"
		Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
		'
		'cmd_pesquisa
		'
		Me.cmd_pesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.cmd_pesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_pesquisa.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_pesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_pesquisa.Image = CType(resources.GetObject("cmd_pesquisa.Image"), System.Drawing.Bitmap)
		Me.cmd_pesquisa.Location = New System.Drawing.Point(188, 240)
		Me.cmd_pesquisa.Name = "cmd_pesquisa"
		Me.cmd_pesquisa.Size = New System.Drawing.Size(53, 57)
		Me.cmd_pesquisa.TabIndex = 18
		Me.cmd_pesquisa.Text = "&Pesq."
		Me.cmd_pesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_pesquisa, "Pesquisa um registro específico.")
		'
		'cmd_sair
		'
		Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Bitmap)
		Me.cmd_sair.Location = New System.Drawing.Point(248, 240)
		Me.cmd_sair.Name = "cmd_sair"
		Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
		Me.cmd_sair.TabIndex = 19
		Me.cmd_sair.Text = "&Sair"
		Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
		Me.cmd_proximo.TabIndex = 23
		Me.cmd_proximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
		Me.cmd_anterior.TabIndex = 22
		Me.cmd_anterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
		Me.cmd_ultimo.TabIndex = 24
		Me.cmd_ultimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
		Me.cmd_primeiro.TabIndex = 21
		Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_primeiro, "Vai para o primeiro registro.")
		'
		'cmd_cancelar
		'
		Me.cmd_cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Bitmap)
		Me.cmd_cancelar.Location = New System.Drawing.Point(408, 240)
		Me.cmd_cancelar.Name = "cmd_cancelar"
		Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
		Me.cmd_cancelar.TabIndex = 14
		Me.cmd_cancelar.Text = "&Cancelar"
		Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
		'
		'cmd_ok
		'
		Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
		Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
		Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Bitmap)
		Me.cmd_ok.Location = New System.Drawing.Point(348, 240)
		Me.cmd_ok.Name = "cmd_ok"
		Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
		Me.cmd_ok.TabIndex = 13
		Me.cmd_ok.Text = "&Ok"
		Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
		'
		'frm_dados
		'
		Me.frm_dados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		  Or System.Windows.Forms.AnchorStyles.Left) _
		  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
		Me.frm_dados.Controls.AddRange(New System.Windows.Forms.Control() {Me.txt_configuravel, Me.txt_observacao, Me.txt_disco, Me.txt_interno, Me.cbo_tipo, Me.txt_menu, Me.Label2, Me.Label1, Me.Label8, Me.Label6, Me._Label3_1, Me.Label4})
		Me.frm_dados.Enabled = False
		Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm_dados.Location = New System.Drawing.Point(8, 8)
		Me.frm_dados.Name = "frm_dados"
		Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_dados.Size = New System.Drawing.Size(453, 225)
		Me.frm_dados.TabIndex = 0
		Me.frm_dados.TabStop = False
		'
		'txt_configuravel
		'
		Me.txt_configuravel.AcceptsReturn = True
		Me.txt_configuravel.AutoSize = False
		Me.txt_configuravel.BackColor = System.Drawing.SystemColors.Window
		Me.txt_configuravel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_configuravel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_configuravel.Location = New System.Drawing.Point(116, 196)
		Me.txt_configuravel.MaxLength = 1
		Me.txt_configuravel.Name = "txt_configuravel"
		Me.txt_configuravel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_configuravel.Size = New System.Drawing.Size(17, 19)
		Me.txt_configuravel.TabIndex = 12
		Me.txt_configuravel.Text = ""
		'
		'txt_observacao
		'
		Me.txt_observacao.AcceptsReturn = True
		Me.txt_observacao.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txt_observacao.AutoSize = False
		Me.txt_observacao.BackColor = System.Drawing.SystemColors.Window
		Me.txt_observacao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_observacao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_observacao.Location = New System.Drawing.Point(116, 88)
		Me.txt_observacao.MaxLength = 40
		Me.txt_observacao.Multiline = True
		Me.txt_observacao.Name = "txt_observacao"
		Me.txt_observacao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_observacao.ScrollBars = System.Windows.Forms.ScrollBars.Both
		Me.txt_observacao.Size = New System.Drawing.Size(329, 77)
		Me.txt_observacao.TabIndex = 8
		Me.txt_observacao.Text = ""
		Me.txt_observacao.WordWrap = False
		'
		'txt_disco
		'
		Me.txt_disco.AcceptsReturn = True
		Me.txt_disco.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txt_disco.AutoSize = False
		Me.txt_disco.BackColor = System.Drawing.SystemColors.Window
		Me.txt_disco.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_disco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_disco.Location = New System.Drawing.Point(116, 64)
		Me.txt_disco.MaxLength = 40
		Me.txt_disco.Name = "txt_disco"
		Me.txt_disco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_disco.Size = New System.Drawing.Size(329, 19)
		Me.txt_disco.TabIndex = 6
		Me.txt_disco.Text = ""
		'
		'txt_interno
		'
		Me.txt_interno.AcceptsReturn = True
		Me.txt_interno.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txt_interno.AutoSize = False
		Me.txt_interno.BackColor = System.Drawing.SystemColors.Window
		Me.txt_interno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_interno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_interno.Location = New System.Drawing.Point(116, 40)
		Me.txt_interno.MaxLength = 40
		Me.txt_interno.Name = "txt_interno"
		Me.txt_interno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_interno.Size = New System.Drawing.Size(329, 19)
		Me.txt_interno.TabIndex = 4
		Me.txt_interno.Text = ""
		'
		'cbo_tipo
		'
		Me.cbo_tipo.BackColor = System.Drawing.SystemColors.Window
		Me.cbo_tipo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cbo_tipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo_tipo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cbo_tipo.Location = New System.Drawing.Point(116, 172)
		Me.cbo_tipo.Name = "cbo_tipo"
		Me.cbo_tipo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cbo_tipo.Size = New System.Drawing.Size(41, 21)
		Me.cbo_tipo.TabIndex = 10
		'
		'txt_menu
		'
		Me.txt_menu.AcceptsReturn = True
		Me.txt_menu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
		  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txt_menu.AutoSize = False
		Me.txt_menu.BackColor = System.Drawing.SystemColors.Window
		Me.txt_menu.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_menu.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_menu.Location = New System.Drawing.Point(116, 17)
		Me.txt_menu.MaxLength = 40
		Me.txt_menu.Name = "txt_menu"
		Me.txt_menu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_menu.Size = New System.Drawing.Size(329, 19)
		Me.txt_menu.TabIndex = 2
		Me.txt_menu.Text = ""
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 88)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(105, 17)
		Me.Label2.TabIndex = 7
		Me.Label2.Text = "Observação"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 64)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(105, 17)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Nome Em Disco"
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 40)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(105, 17)
		Me.Label8.TabIndex = 3
		Me.Label8.Text = "Nome Interno"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(8, 172)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(105, 17)
		Me.Label6.TabIndex = 9
		Me.Label6.Text = "Tipo Programa"
		'
		'_Label3_1
		'
		Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
		Me._Label3_1.Location = New System.Drawing.Point(8, 196)
		Me._Label3_1.Name = "_Label3_1"
		Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_1.Size = New System.Drawing.Size(105, 17)
		Me._Label3_1.TabIndex = 11
		Me._Label3_1.Text = "Configurável"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 16)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(105, 17)
		Me.Label4.TabIndex = 1
		Me.Label4.Text = "Nome P/ Menu"
		'
		'frm_move
		'
		Me.frm_move.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.frm_move.BackColor = System.Drawing.SystemColors.Control
		Me.frm_move.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmd_proximo, Me.cmd_anterior, Me.cmd_ultimo, Me.cmd_primeiro})
		Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm_move.Location = New System.Drawing.Point(316, 232)
		Me.frm_move.Name = "frm_move"
		Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_move.Size = New System.Drawing.Size(145, 65)
		Me.frm_move.TabIndex = 20
		Me.frm_move.TabStop = False
		'
		'cadastro_programa
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.cmd_sair
		Me.ClientSize = New System.Drawing.Size(469, 305)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmd_novo, Me.cmd_alterar, Me.cmd_excluir, Me.cmd_pesquisa, Me.cmd_sair, Me.frm_dados, Me.frm_move, Me.cmd_cancelar, Me.cmd_ok})
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(187, 240)
		Me.Name = "cadastro_programa"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Cadastro de Programas"
		Me.frm_dados.ResumeLayout(False)
		Me.frm_move.ResumeLayout(False)
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
