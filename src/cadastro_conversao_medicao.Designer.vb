<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cadastro_conversao_medicao
	Inherits System.Windows.Forms.Form
	
	'Formulário substitui o Dispose para limpar a lista de componentes.
	<System.Diagnostics.DebuggerNonUserCode()> _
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
    Public WithEvents cmd_pesquisa As System.Windows.Forms.Button
    Public WithEvents cmd_novo As System.Windows.Forms.Button
    Public WithEvents cmd_alterar As System.Windows.Forms.Button
    Public WithEvents cmd_excluir As System.Windows.Forms.Button
    Public WithEvents cmd_sair As System.Windows.Forms.Button
    Public WithEvents txt_medicao_tanque_30 As System.Windows.Forms.TextBox
    Public WithEvents txt_medida As System.Windows.Forms.TextBox
    Public WithEvents txt_medicao_tanque_20 As System.Windows.Forms.TextBox
    Public WithEvents txt_medicao_tanque_15 As System.Windows.Forms.TextBox
    Public WithEvents txt_medicao_tanque_10 As System.Windows.Forms.TextBox
    Public WithEvents _Label9_0 As System.Windows.Forms.Label
    Public WithEvents _Label2_0 As System.Windows.Forms.Label
    Public WithEvents _Label9_14 As System.Windows.Forms.Label
    Public WithEvents _Label6_10 As System.Windows.Forms.Label
    Public WithEvents _Label2_6 As System.Windows.Forms.Label
    Public WithEvents frm_dados As System.Windows.Forms.GroupBox
    Public WithEvents cmd_primeiro As System.Windows.Forms.Button
    Public WithEvents cmd_ultimo As System.Windows.Forms.Button
    Public WithEvents cmd_anterior As System.Windows.Forms.Button
    Public WithEvents cmd_proximo As System.Windows.Forms.Button
    Public WithEvents frm_move As System.Windows.Forms.GroupBox
    Public WithEvents cmd_ok As System.Windows.Forms.Button
    Public WithEvents cmd_cancelar As System.Windows.Forms.Button
    Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label6 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label9 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    '-------------------------------
    'NOTA: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_conversao_medicao))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmd_pesquisa = New System.Windows.Forms.Button()
        Me.cmd_novo = New System.Windows.Forms.Button()
        Me.cmd_alterar = New System.Windows.Forms.Button()
        Me.cmd_excluir = New System.Windows.Forms.Button()
        Me.cmd_sair = New System.Windows.Forms.Button()
        Me.cmd_primeiro = New System.Windows.Forms.Button()
        Me.cmd_ultimo = New System.Windows.Forms.Button()
        Me.cmd_anterior = New System.Windows.Forms.Button()
        Me.cmd_proximo = New System.Windows.Forms.Button()
        Me.cmd_ok = New System.Windows.Forms.Button()
        Me.cmd_cancelar = New System.Windows.Forms.Button()
        Me.frm_dados = New System.Windows.Forms.GroupBox()
        Me.txt_medicao_tanque_30 = New System.Windows.Forms.TextBox()
        Me.txt_medida = New System.Windows.Forms.TextBox()
        Me.txt_medicao_tanque_20 = New System.Windows.Forms.TextBox()
        Me.txt_medicao_tanque_15 = New System.Windows.Forms.TextBox()
        Me.txt_medicao_tanque_10 = New System.Windows.Forms.TextBox()
        Me._Label9_0 = New System.Windows.Forms.Label()
        Me._Label2_0 = New System.Windows.Forms.Label()
        Me._Label9_14 = New System.Windows.Forms.Label()
        Me._Label6_10 = New System.Windows.Forms.Label()
        Me._Label2_6 = New System.Windows.Forms.Label()
        Me.frm_move = New System.Windows.Forms.GroupBox()
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.Label6 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.Label9 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
        Me.frm_dados.SuspendLayout()
        Me.frm_move.SuspendLayout()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_pesquisa
        '
        Me.cmd_pesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_pesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_pesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_pesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_pesquisa.Image = CType(resources.GetObject("cmd_pesquisa.Image"), System.Drawing.Image)
        Me.cmd_pesquisa.Location = New System.Drawing.Point(188, 148)
        Me.cmd_pesquisa.Name = "cmd_pesquisa"
        Me.cmd_pesquisa.Size = New System.Drawing.Size(53, 57)
        Me.cmd_pesquisa.TabIndex = 14
        Me.cmd_pesquisa.Text = "&Pesq."
        Me.cmd_pesquisa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_pesquisa, "Pesquisa um registro específico.")
        '
        'cmd_novo
        '
        Me.cmd_novo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_novo.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_novo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_novo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Image)
        Me.cmd_novo.Location = New System.Drawing.Point(8, 148)
        Me.cmd_novo.Name = "cmd_novo"
        Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
        Me.cmd_novo.TabIndex = 11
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
        Me.cmd_alterar.Image = CType(resources.GetObject("cmd_alterar.Image"), System.Drawing.Image)
        Me.cmd_alterar.Location = New System.Drawing.Point(68, 148)
        Me.cmd_alterar.Name = "cmd_alterar"
        Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_alterar.TabIndex = 12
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
        Me.cmd_excluir.Image = CType(resources.GetObject("cmd_excluir.Image"), System.Drawing.Image)
        Me.cmd_excluir.Location = New System.Drawing.Point(128, 148)
        Me.cmd_excluir.Name = "cmd_excluir"
        Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
        Me.cmd_excluir.TabIndex = 13
        Me.cmd_excluir.Text = "&Excluir"
        Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
        '
        'cmd_sair
        '
        Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Image)
        Me.cmd_sair.Location = New System.Drawing.Point(248, 148)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
        Me.cmd_sair.TabIndex = 15
        Me.cmd_sair.Text = "&Sair"
        Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.cmd_primeiro.TabIndex = 16
        Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.cmd_ultimo.TabIndex = 19
        Me.cmd_ultimo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.cmd_anterior.TabIndex = 17
        Me.cmd_anterior.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.cmd_proximo.TabIndex = 18
        Me.cmd_proximo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_proximo, "Vai para o próximo registro.")
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Image)
        Me.cmd_ok.Location = New System.Drawing.Point(348, 148)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
        Me.cmd_ok.TabIndex = 21
        Me.cmd_ok.Text = "&Ok"
        Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Image)
        Me.cmd_cancelar.Location = New System.Drawing.Point(408, 148)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_cancelar.TabIndex = 22
        Me.cmd_cancelar.Text = "&Cancelar"
        Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
        '
        'frm_dados
        '
        Me.frm_dados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
        Me.frm_dados.Controls.Add(Me.txt_medicao_tanque_30)
        Me.frm_dados.Controls.Add(Me.txt_medida)
        Me.frm_dados.Controls.Add(Me.txt_medicao_tanque_20)
        Me.frm_dados.Controls.Add(Me.txt_medicao_tanque_15)
        Me.frm_dados.Controls.Add(Me.txt_medicao_tanque_10)
        Me.frm_dados.Controls.Add(Me._Label9_0)
        Me.frm_dados.Controls.Add(Me._Label2_0)
        Me.frm_dados.Controls.Add(Me._Label9_14)
        Me.frm_dados.Controls.Add(Me._Label6_10)
        Me.frm_dados.Controls.Add(Me._Label2_6)
        Me.frm_dados.Enabled = False
        Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_dados.Location = New System.Drawing.Point(8, 4)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_dados.Size = New System.Drawing.Size(453, 137)
        Me.frm_dados.TabIndex = 0
        Me.frm_dados.TabStop = False
        '
        'txt_medicao_tanque_30
        '
        Me.txt_medicao_tanque_30.AcceptsReturn = True
        Me.txt_medicao_tanque_30.AutoSize = False
        Me.txt_medicao_tanque_30.BackColor = System.Drawing.SystemColors.Window
        Me.txt_medicao_tanque_30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_medicao_tanque_30.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_medicao_tanque_30.Location = New System.Drawing.Point(192, 108)
        Me.txt_medicao_tanque_30.MaxLength = 10
        Me.txt_medicao_tanque_30.Name = "txt_medicao_tanque_30"
        Me.txt_medicao_tanque_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_medicao_tanque_30.Size = New System.Drawing.Size(73, 19)
        Me.txt_medicao_tanque_30.TabIndex = 10
        Me.txt_medicao_tanque_30.Text = ""
        '
        'txt_medida
        '
        Me.txt_medida.AcceptsReturn = True
        Me.txt_medida.AutoSize = False
        Me.txt_medida.BackColor = System.Drawing.SystemColors.Window
        Me.txt_medida.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_medida.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_medida.Location = New System.Drawing.Point(192, 12)
        Me.txt_medida.MaxLength = 3
        Me.txt_medida.Name = "txt_medida"
        Me.txt_medida.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_medida.Size = New System.Drawing.Size(33, 19)
        Me.txt_medida.TabIndex = 2
        Me.txt_medida.Text = ""
        '
        'txt_medicao_tanque_20
        '
        Me.txt_medicao_tanque_20.AcceptsReturn = True
        Me.txt_medicao_tanque_20.AutoSize = False
        Me.txt_medicao_tanque_20.BackColor = System.Drawing.SystemColors.Window
        Me.txt_medicao_tanque_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_medicao_tanque_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_medicao_tanque_20.Location = New System.Drawing.Point(192, 84)
        Me.txt_medicao_tanque_20.MaxLength = 10
        Me.txt_medicao_tanque_20.Name = "txt_medicao_tanque_20"
        Me.txt_medicao_tanque_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_medicao_tanque_20.Size = New System.Drawing.Size(73, 19)
        Me.txt_medicao_tanque_20.TabIndex = 8
        Me.txt_medicao_tanque_20.Text = ""
        '
        'txt_medicao_tanque_15
        '
        Me.txt_medicao_tanque_15.AcceptsReturn = True
        Me.txt_medicao_tanque_15.AutoSize = False
        Me.txt_medicao_tanque_15.BackColor = System.Drawing.SystemColors.Window
        Me.txt_medicao_tanque_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_medicao_tanque_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_medicao_tanque_15.Location = New System.Drawing.Point(192, 60)
        Me.txt_medicao_tanque_15.MaxLength = 10
        Me.txt_medicao_tanque_15.Name = "txt_medicao_tanque_15"
        Me.txt_medicao_tanque_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_medicao_tanque_15.Size = New System.Drawing.Size(73, 19)
        Me.txt_medicao_tanque_15.TabIndex = 6
        Me.txt_medicao_tanque_15.Text = ""
        '
        'txt_medicao_tanque_10
        '
        Me.txt_medicao_tanque_10.AcceptsReturn = True
        Me.txt_medicao_tanque_10.AutoSize = False
        Me.txt_medicao_tanque_10.BackColor = System.Drawing.SystemColors.Window
        Me.txt_medicao_tanque_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_medicao_tanque_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_medicao_tanque_10.Location = New System.Drawing.Point(192, 36)
        Me.txt_medicao_tanque_10.MaxLength = 10
        Me.txt_medicao_tanque_10.Name = "txt_medicao_tanque_10"
        Me.txt_medicao_tanque_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_medicao_tanque_10.Size = New System.Drawing.Size(73, 19)
        Me.txt_medicao_tanque_10.TabIndex = 4
        Me.txt_medicao_tanque_10.Text = ""
        '
        '_Label9_0
        '
        Me._Label9_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label9_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label9_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.SetIndex(Me._Label9_0, CType(0, Short))
        Me._Label9_0.Location = New System.Drawing.Point(8, 108)
        Me._Label9_0.Name = "_Label9_0"
        Me._Label9_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label9_0.Size = New System.Drawing.Size(181, 19)
        Me._Label9_0.TabIndex = 9
        Me._Label9_0.Text = "&Medição do tanque de 30.000 lts."
        '
        '_Label2_0
        '
        Me._Label2_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
        Me._Label2_0.Location = New System.Drawing.Point(8, 12)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(181, 19)
        Me._Label2_0.TabIndex = 1
        Me._Label2_0.Text = "&Medida"
        '
        '_Label9_14
        '
        Me._Label9_14.BackColor = System.Drawing.SystemColors.Control
        Me._Label9_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label9_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.SetIndex(Me._Label9_14, CType(14, Short))
        Me._Label9_14.Location = New System.Drawing.Point(8, 84)
        Me._Label9_14.Name = "_Label9_14"
        Me._Label9_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label9_14.Size = New System.Drawing.Size(181, 19)
        Me._Label9_14.TabIndex = 7
        Me._Label9_14.Text = "&Medição do tanque de 20.000 lts."
        '
        '_Label6_10
        '
        Me._Label6_10.BackColor = System.Drawing.SystemColors.Control
        Me._Label6_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.SetIndex(Me._Label6_10, CType(10, Short))
        Me._Label6_10.Location = New System.Drawing.Point(8, 60)
        Me._Label6_10.Name = "_Label6_10"
        Me._Label6_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label6_10.Size = New System.Drawing.Size(181, 19)
        Me._Label6_10.TabIndex = 5
        Me._Label6_10.Text = "&Medição do tanque de 15.000 lts."
        '
        '_Label2_6
        '
        Me._Label2_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_6, CType(6, Short))
        Me._Label2_6.Location = New System.Drawing.Point(8, 36)
        Me._Label2_6.Name = "_Label2_6"
        Me._Label2_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_6.Size = New System.Drawing.Size(181, 19)
        Me._Label2_6.TabIndex = 3
        Me._Label2_6.Text = "&Medição do tanque de 10.000 lts."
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
        Me.frm_move.Location = New System.Drawing.Point(316, 140)
        Me.frm_move.Name = "frm_move"
        Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_move.Size = New System.Drawing.Size(145, 65)
        Me.frm_move.TabIndex = 20
        Me.frm_move.TabStop = False
        '
        'cadastro_conversao_medicao
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(470, 213)
        Me.Controls.Add(Me.cmd_pesquisa)
        Me.Controls.Add(Me.cmd_novo)
        Me.Controls.Add(Me.cmd_alterar)
        Me.Controls.Add(Me.cmd_excluir)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.frm_dados)
        Me.Controls.Add(Me.frm_move)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_cancelar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(155, 207)
        Me.Name = "cadastro_conversao_medicao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tabela de Conversão de Medição de Tanques"
        Me.frm_dados.ResumeLayout(False)
        Me.frm_move.ResumeLayout(False)
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
