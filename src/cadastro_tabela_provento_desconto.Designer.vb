Partial Class cadastro_tabela_provento_desconto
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
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_tabela_provento_desconto))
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
Me.frmDados = New System.Windows.Forms.GroupBox
Me.rbtDesconto = New System.Windows.Forms.RadioButton
Me.rbtProvento = New System.Windows.Forms.RadioButton
Me.chkAutomatico = New System.Windows.Forms.CheckBox
Me.txt_nome = New System.Windows.Forms.TextBox
Me.txt_valor = New System.Windows.Forms.TextBox
Me.txt_percentual = New System.Windows.Forms.TextBox
Me.txt_codigo = New System.Windows.Forms.TextBox
Me.txt_fracao = New System.Windows.Forms.TextBox
Me._Label3_6 = New System.Windows.Forms.Label
Me._Label3_4 = New System.Windows.Forms.Label
Me._Label3_1 = New System.Windows.Forms.Label
Me._Label3_2 = New System.Windows.Forms.Label
Me._Label3_3 = New System.Windows.Forms.Label
Me._Label3_0 = New System.Windows.Forms.Label
Me._Label3_5 = New System.Windows.Forms.Label
Me.cmd_mais = New System.Windows.Forms.Button
Me.frmDados2 = New System.Windows.Forms.GroupBox
Me.dgDados = New System.Windows.Forms.DataGrid
Me.frm_move = New System.Windows.Forms.GroupBox
Me.Label1 = New System.Windows.Forms.Label
Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
Me.cboProventoDesconto = New System.Windows.Forms.ComboBox
Me.frmDados.SuspendLayout()
Me.frmDados2.SuspendLayout()
CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
Me.frm_move.SuspendLayout()
CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'cmd_novo
'
Me.cmd_novo.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
Me.cmd_novo.BackColor = System.Drawing.SystemColors.Control
Me.cmd_novo.Cursor = System.Windows.Forms.Cursors.Default
Me.cmd_novo.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Bitmap)
Me.cmd_novo.Location = New System.Drawing.Point(8, 356)
Me.cmd_novo.Name = "cmd_novo"
Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
Me.cmd_novo.TabIndex = 21
Me.cmd_novo.Text = "&Novo"
Me.cmd_novo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.ToolTip1.SetToolTip(Me.cmd_novo, "Cria um novo registro.")
'
'cmd_alterar
'
Me.cmd_alterar.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
Me.cmd_alterar.BackColor = System.Drawing.SystemColors.Control
Me.cmd_alterar.Cursor = System.Windows.Forms.Cursors.Default
Me.cmd_alterar.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd_alterar.Image = CType(resources.GetObject("cmd_alterar.Image"), System.Drawing.Bitmap)
Me.cmd_alterar.Location = New System.Drawing.Point(68, 356)
Me.cmd_alterar.Name = "cmd_alterar"
Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
Me.cmd_alterar.TabIndex = 22
Me.cmd_alterar.Text = "&Alterar"
Me.cmd_alterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.ToolTip1.SetToolTip(Me.cmd_alterar, "Altera o registro atual.")
'
'cmd_excluir
'
Me.cmd_excluir.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
Me.cmd_excluir.BackColor = System.Drawing.SystemColors.Control
Me.cmd_excluir.Cursor = System.Windows.Forms.Cursors.Default
Me.cmd_excluir.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd_excluir.Image = CType(resources.GetObject("cmd_excluir.Image"), System.Drawing.Bitmap)
Me.cmd_excluir.Location = New System.Drawing.Point(128, 356)
Me.cmd_excluir.Name = "cmd_excluir"
Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
Me.cmd_excluir.TabIndex = 23
Me.cmd_excluir.Text = "&Excluir"
Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
'
'cmd_pesquisa
'
Me.cmd_pesquisa.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
Me.cmd_pesquisa.BackColor = System.Drawing.SystemColors.Control
Me.cmd_pesquisa.Cursor = System.Windows.Forms.Cursors.Default
Me.cmd_pesquisa.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd_pesquisa.Image = CType(resources.GetObject("cmd_pesquisa.Image"), System.Drawing.Bitmap)
Me.cmd_pesquisa.Location = New System.Drawing.Point(188, 356)
Me.cmd_pesquisa.Name = "cmd_pesquisa"
Me.cmd_pesquisa.Size = New System.Drawing.Size(53, 57)
Me.cmd_pesquisa.TabIndex = 24
Me.cmd_pesquisa.Text = "&Pesq."
Me.cmd_pesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.ToolTip1.SetToolTip(Me.cmd_pesquisa, "Pesquisa um registro específico.")
'
'cmd_sair
'
Me.cmd_sair.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Bitmap)
Me.cmd_sair.Location = New System.Drawing.Point(248, 356)
Me.cmd_sair.Name = "cmd_sair"
Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
Me.cmd_sair.TabIndex = 25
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
Me.cmd_proximo.TabIndex = 29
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
Me.cmd_anterior.TabIndex = 28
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
Me.cmd_ultimo.TabIndex = 30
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
Me.cmd_primeiro.TabIndex = 27
Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.ToolTip1.SetToolTip(Me.cmd_primeiro, "Vai para o primeiro registro.")
'
'cmd_cancelar
'
Me.cmd_cancelar.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Bitmap)
Me.cmd_cancelar.Location = New System.Drawing.Point(464, 356)
Me.cmd_cancelar.Name = "cmd_cancelar"
Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
Me.cmd_cancelar.TabIndex = 20
Me.cmd_cancelar.Text = "&Cancelar"
Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
'
'cmd_ok
'
Me.cmd_ok.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Bitmap)
Me.cmd_ok.Location = New System.Drawing.Point(404, 356)
Me.cmd_ok.Name = "cmd_ok"
Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
Me.cmd_ok.TabIndex = 19
Me.cmd_ok.Text = "&Ok"
Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
'
'frmDados
'
Me.frmDados.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right)
Me.frmDados.BackColor = System.Drawing.SystemColors.Control
Me.frmDados.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbtDesconto, Me.rbtProvento, Me.chkAutomatico, Me.txt_nome, Me.txt_valor, Me.txt_percentual, Me.txt_codigo, Me.txt_fracao, Me._Label3_6, Me._Label3_4, Me._Label3_1, Me._Label3_2, Me._Label3_3, Me._Label3_0, Me._Label3_5})
Me.frmDados.ForeColor = System.Drawing.SystemColors.ControlText
Me.frmDados.Location = New System.Drawing.Point(8, 4)
Me.frmDados.Name = "frmDados"
Me.frmDados.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.frmDados.Size = New System.Drawing.Size(509, 157)
Me.frmDados.TabIndex = 0
Me.frmDados.TabStop = False
'
'rbtDesconto
'
Me.rbtDesconto.Location = New System.Drawing.Point(276, 108)
Me.rbtDesconto.Name = "rbtDesconto"
Me.rbtDesconto.Size = New System.Drawing.Size(104, 20)
Me.rbtDesconto.TabIndex = 13
Me.rbtDesconto.Text = "&Desconto"
'
'rbtProvento
'
Me.rbtProvento.Location = New System.Drawing.Point(136, 108)
Me.rbtProvento.Name = "rbtProvento"
Me.rbtProvento.Size = New System.Drawing.Size(104, 20)
Me.rbtProvento.TabIndex = 12
Me.rbtProvento.Text = "&Provento"
'
'chkAutomatico
'
Me.chkAutomatico.Location = New System.Drawing.Point(136, 132)
Me.chkAutomatico.Name = "chkAutomatico"
Me.chkAutomatico.Size = New System.Drawing.Size(104, 20)
Me.chkAutomatico.TabIndex = 15
Me.chkAutomatico.Text = "&Automático"
'
'txt_nome
'
Me.txt_nome.AcceptsReturn = True
Me.txt_nome.AutoSize = False
Me.txt_nome.BackColor = System.Drawing.SystemColors.Window
Me.txt_nome.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txt_nome.ForeColor = System.Drawing.SystemColors.WindowText
Me.txt_nome.Location = New System.Drawing.Point(136, 40)
Me.txt_nome.MaxLength = 40
Me.txt_nome.Name = "txt_nome"
Me.txt_nome.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txt_nome.Size = New System.Drawing.Size(365, 19)
Me.txt_nome.TabIndex = 4
Me.txt_nome.Text = ""
'
'txt_valor
'
Me.txt_valor.AcceptsReturn = True
Me.txt_valor.AutoSize = False
Me.txt_valor.BackColor = System.Drawing.SystemColors.Window
Me.txt_valor.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txt_valor.ForeColor = System.Drawing.SystemColors.WindowText
Me.txt_valor.Location = New System.Drawing.Point(136, 64)
Me.txt_valor.MaxLength = 10
Me.txt_valor.Name = "txt_valor"
Me.txt_valor.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txt_valor.Size = New System.Drawing.Size(73, 19)
Me.txt_valor.TabIndex = 6
Me.txt_valor.Text = ""
'
'txt_percentual
'
Me.txt_percentual.AcceptsReturn = True
Me.txt_percentual.AutoSize = False
Me.txt_percentual.BackColor = System.Drawing.SystemColors.Window
Me.txt_percentual.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txt_percentual.ForeColor = System.Drawing.SystemColors.WindowText
Me.txt_percentual.Location = New System.Drawing.Point(136, 88)
Me.txt_percentual.MaxLength = 10
Me.txt_percentual.Name = "txt_percentual"
Me.txt_percentual.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txt_percentual.Size = New System.Drawing.Size(73, 19)
Me.txt_percentual.TabIndex = 8
Me.txt_percentual.Text = ""
'
'txt_codigo
'
Me.txt_codigo.AcceptsReturn = True
Me.txt_codigo.AutoSize = False
Me.txt_codigo.BackColor = System.Drawing.SystemColors.Window
Me.txt_codigo.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txt_codigo.ForeColor = System.Drawing.SystemColors.WindowText
Me.txt_codigo.Location = New System.Drawing.Point(136, 16)
Me.txt_codigo.MaxLength = 4
Me.txt_codigo.Name = "txt_codigo"
Me.txt_codigo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txt_codigo.Size = New System.Drawing.Size(37, 19)
Me.txt_codigo.TabIndex = 2
Me.txt_codigo.Text = ""
'
'txt_fracao
'
Me.txt_fracao.AcceptsReturn = True
Me.txt_fracao.AutoSize = False
Me.txt_fracao.BackColor = System.Drawing.SystemColors.Window
Me.txt_fracao.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txt_fracao.ForeColor = System.Drawing.SystemColors.WindowText
Me.txt_fracao.Location = New System.Drawing.Point(356, 88)
Me.txt_fracao.MaxLength = 20
Me.txt_fracao.Name = "txt_fracao"
Me.txt_fracao.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txt_fracao.Size = New System.Drawing.Size(145, 19)
Me.txt_fracao.TabIndex = 10
Me.txt_fracao.Text = ""
'
'_Label3_6
'
Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.SetIndex(Me._Label3_6, CType(6, Short))
Me._Label3_6.Location = New System.Drawing.Point(8, 132)
Me._Label3_6.Name = "_Label3_6"
Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label3_6.Size = New System.Drawing.Size(121, 21)
Me._Label3_6.TabIndex = 14
Me._Label3_6.Text = "Movimento"
'
'_Label3_4
'
Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.SetIndex(Me._Label3_4, CType(4, Short))
Me._Label3_4.Location = New System.Drawing.Point(8, 40)
Me._Label3_4.Name = "_Label3_4"
Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label3_4.Size = New System.Drawing.Size(121, 21)
Me._Label3_4.TabIndex = 3
Me._Label3_4.Text = "&Nome"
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
Me._Label3_1.Size = New System.Drawing.Size(121, 21)
Me._Label3_1.TabIndex = 5
Me._Label3_1.Text = "&Valor"
'
'_Label3_2
'
Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
Me._Label3_2.Location = New System.Drawing.Point(8, 88)
Me._Label3_2.Name = "_Label3_2"
Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label3_2.Size = New System.Drawing.Size(121, 21)
Me._Label3_2.TabIndex = 7
Me._Label3_2.Text = "Percen&tual"
'
'_Label3_3
'
Me._Label3_3.BackColor = System.Drawing.SystemColors.Control
Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.SetIndex(Me._Label3_3, CType(3, Short))
Me._Label3_3.Location = New System.Drawing.Point(8, 16)
Me._Label3_3.Name = "_Label3_3"
Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label3_3.Size = New System.Drawing.Size(121, 21)
Me._Label3_3.TabIndex = 1
Me._Label3_3.Text = "Códi&go"
'
'_Label3_0
'
Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
Me._Label3_0.Location = New System.Drawing.Point(8, 112)
Me._Label3_0.Name = "_Label3_0"
Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label3_0.Size = New System.Drawing.Size(121, 21)
Me._Label3_0.TabIndex = 11
Me._Label3_0.Text = "Provento/Desconto"
'
'_Label3_5
'
Me._Label3_5.BackColor = System.Drawing.SystemColors.Control
Me._Label3_5.Cursor = System.Windows.Forms.Cursors.Default
Me._Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.SetIndex(Me._Label3_5, CType(5, Short))
Me._Label3_5.Location = New System.Drawing.Point(276, 88)
Me._Label3_5.Name = "_Label3_5"
Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me._Label3_5.Size = New System.Drawing.Size(77, 21)
Me._Label3_5.TabIndex = 9
Me._Label3_5.Text = "&Fração"
'
'cmd_mais
'
Me.cmd_mais.Anchor = (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
Me.cmd_mais.BackColor = System.Drawing.SystemColors.Control
Me.cmd_mais.Cursor = System.Windows.Forms.Cursors.Default
Me.cmd_mais.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmd_mais.Location = New System.Drawing.Point(192, 172)
Me.cmd_mais.Name = "cmd_mais"
Me.cmd_mais.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmd_mais.Size = New System.Drawing.Size(29, 17)
Me.cmd_mais.TabIndex = 17
Me.cmd_mais.Text = "+"
'
'frmDados2
'
Me.frmDados2.BackColor = System.Drawing.SystemColors.Control
Me.frmDados2.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgDados})
Me.frmDados2.ForeColor = System.Drawing.SystemColors.ControlText
Me.frmDados2.Location = New System.Drawing.Point(8, 188)
Me.frmDados2.Name = "frmDados2"
Me.frmDados2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.frmDados2.Size = New System.Drawing.Size(509, 161)
Me.frmDados2.TabIndex = 18
Me.frmDados2.TabStop = False
'
'dgDados
'
Me.dgDados.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right)
Me.dgDados.CaptionVisible = False
Me.dgDados.DataMember = ""
Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
Me.dgDados.Location = New System.Drawing.Point(4, 8)
Me.dgDados.Name = "dgDados"
Me.dgDados.ReadOnly = True
Me.dgDados.Size = New System.Drawing.Size(500, 148)
Me.dgDados.TabIndex = 19
'
'frm_move
'
Me.frm_move.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
Me.frm_move.BackColor = System.Drawing.SystemColors.Control
Me.frm_move.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmd_proximo, Me.cmd_anterior, Me.cmd_ultimo, Me.cmd_primeiro})
Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
Me.frm_move.Location = New System.Drawing.Point(372, 348)
Me.frm_move.Name = "frm_move"
Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.frm_move.Size = New System.Drawing.Size(145, 65)
Me.frm_move.TabIndex = 26
Me.frm_move.TabStop = False
'
'Label1
'
Me.Label1.Anchor = (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
Me.Label1.BackColor = System.Drawing.SystemColors.Control
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Location = New System.Drawing.Point(12, 172)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(165, 25)
Me.Label1.TabIndex = 16
Me.Label1.Text = "&Base de Cálculo"
'
'cboProventoDesconto
'
Me.cboProventoDesconto.Anchor = (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
Me.cboProventoDesconto.BackColor = System.Drawing.SystemColors.Window
Me.cboProventoDesconto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboProventoDesconto.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboProventoDesconto.Location = New System.Drawing.Point(240, 167)
Me.cboProventoDesconto.Name = "cboProventoDesconto"
Me.cboProventoDesconto.Size = New System.Drawing.Size(276, 21)
Me.cboProventoDesconto.TabIndex = 18
'
'cadastro_tabela_provento_desconto
'
Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
Me.CancelButton = Me.cmd_sair
Me.ClientSize = New System.Drawing.Size(525, 417)
Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cboProventoDesconto, Me.frmDados, Me.cmd_mais, Me.frmDados2, Me.cmd_novo, Me.cmd_alterar, Me.cmd_excluir, Me.cmd_pesquisa, Me.cmd_sair, Me.frm_move, Me.cmd_cancelar, Me.cmd_ok, Me.Label1})
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.KeyPreview = True
Me.Location = New System.Drawing.Point(11, 19)
Me.Name = "cadastro_tabela_provento_desconto"
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "Tabela de Proventos/Descontos"
Me.frmDados.ResumeLayout(False)
Me.frmDados2.ResumeLayout(False)
CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
Me.frm_move.ResumeLayout(False)
CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
	Public WithEvents txt_nome As System.Windows.Forms.TextBox
	Public WithEvents txt_valor As System.Windows.Forms.TextBox
	Public WithEvents txt_percentual As System.Windows.Forms.TextBox
	Public WithEvents txt_codigo As System.Windows.Forms.TextBox
	Public WithEvents txt_fracao As System.Windows.Forms.TextBox
	Public WithEvents _Label3_6 As System.Windows.Forms.Label
	Public WithEvents _Label3_4 As System.Windows.Forms.Label
	Public WithEvents _Label3_1 As System.Windows.Forms.Label
	Public WithEvents _Label3_2 As System.Windows.Forms.Label
	Public WithEvents _Label3_3 As System.Windows.Forms.Label
	Public WithEvents _Label3_0 As System.Windows.Forms.Label
	Public WithEvents _Label3_5 As System.Windows.Forms.Label
	Public WithEvents frmDados As System.Windows.Forms.GroupBox
	Public WithEvents cmd_mais As System.Windows.Forms.Button
	Public WithEvents frmDados2 As System.Windows.Forms.GroupBox
	Public WithEvents cmd_novo As System.Windows.Forms.Button
	Public WithEvents cmd_alterar As System.Windows.Forms.Button
	Public WithEvents cmd_excluir As System.Windows.Forms.Button
	Public WithEvents cmd_pesquisa As System.Windows.Forms.Button
	Public WithEvents cmd_sair As System.Windows.Forms.Button
	Public WithEvents cmd_proximo As System.Windows.Forms.Button
	Public WithEvents cmd_anterior As System.Windows.Forms.Button
	Public WithEvents cmd_ultimo As System.Windows.Forms.Button
	Public WithEvents cmd_primeiro As System.Windows.Forms.Button
	Public WithEvents frm_move As System.Windows.Forms.GroupBox
	Public WithEvents cmd_cancelar As System.Windows.Forms.Button
	Public WithEvents cmd_ok As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents cboProventoDesconto As System.Windows.Forms.ComboBox
	Friend WithEvents dgDados As System.Windows.Forms.DataGrid
	Friend WithEvents chkAutomatico As System.Windows.Forms.CheckBox
	Friend WithEvents rbtProvento As System.Windows.Forms.RadioButton
	Friend WithEvents rbtDesconto As System.Windows.Forms.RadioButton
	Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
End Class
