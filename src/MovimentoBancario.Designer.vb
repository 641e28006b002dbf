Partial Class MovimentoBancario
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoBancario))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd_data = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnPesquisa = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grpbPortador = New System.Windows.Forms.GroupBox
        Me.cboPortador = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpbDados = New System.Windows.Forms.GroupBox
        Me.cboHistoricoPadrao = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
        Me.txtData = New System.Windows.Forms.TextBox
        Me.txtDocumento = New System.Windows.Forms.TextBox
        Me.txtComplemento = New System.Windows.Forms.TextBox
        Me.txtValor = New System.Windows.Forms.TextBox
        Me.cboOperacao = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.frm_move = New System.Windows.Forms.GroupBox
        Me.grpbPortador.SuspendLayout()
        Me.grpbDados.SuspendLayout()
        Me.frm_move.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd_data
        '
        Me.cmd_data.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_data.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_data.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_data.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_data.Image = CType(resources.GetObject("cmd_data.Image"), System.Drawing.Image)
        Me.cmd_data.Location = New System.Drawing.Point(228, 16)
        Me.cmd_data.Name = "cmd_data"
        Me.cmd_data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_data.Size = New System.Drawing.Size(33, 22)
        Me.cmd_data.TabIndex = 6
        Me.cmd_data.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_data, "Selecione a data pelo calendário.")
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(244, 212)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 23
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
        '
        'btnPesquisa
        '
        Me.btnPesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesquisa.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
        Me.btnPesquisa.Location = New System.Drawing.Point(184, 212)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
        Me.btnPesquisa.TabIndex = 22
        Me.btnPesquisa.Text = "&Pesq."
        Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnPesquisa, "Pesquisa um registro específico.")
        '
        'btnExcluir
        '
        Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExcluir.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
        Me.btnExcluir.Location = New System.Drawing.Point(124, 212)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 21
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
        '
        'btnAlterar
        '
        Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAlterar.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
        Me.btnAlterar.Location = New System.Drawing.Point(64, 212)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
        Me.btnAlterar.TabIndex = 20
        Me.btnAlterar.Text = "&Alterar"
        Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(4, 212)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(53, 57)
        Me.btnNovo.TabIndex = 19
        Me.btnNovo.Text = "&Novo"
        Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
        '
        'btnProximo
        '
        Me.btnProximo.BackColor = System.Drawing.SystemColors.Control
        Me.btnProximo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnProximo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnProximo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnProximo.Image = CType(resources.GetObject("btnProximo.Image"), System.Drawing.Image)
        Me.btnProximo.Location = New System.Drawing.Point(80, 16)
        Me.btnProximo.Name = "btnProximo"
        Me.btnProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnProximo.Size = New System.Drawing.Size(25, 41)
        Me.btnProximo.TabIndex = 27
        Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
        '
        'btnAnterior
        '
        Me.btnAnterior.BackColor = System.Drawing.SystemColors.Control
        Me.btnAnterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAnterior.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAnterior.Image = CType(resources.GetObject("btnAnterior.Image"), System.Drawing.Image)
        Me.btnAnterior.Location = New System.Drawing.Point(40, 16)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAnterior.Size = New System.Drawing.Size(25, 41)
        Me.btnAnterior.TabIndex = 26
        Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAnterior, "Vai para o registro anterior.")
        '
        'btnUltimo
        '
        Me.btnUltimo.BackColor = System.Drawing.SystemColors.Control
        Me.btnUltimo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUltimo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUltimo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUltimo.Image = CType(resources.GetObject("btnUltimo.Image"), System.Drawing.Image)
        Me.btnUltimo.Location = New System.Drawing.Point(112, 16)
        Me.btnUltimo.Name = "btnUltimo"
        Me.btnUltimo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUltimo.Size = New System.Drawing.Size(25, 41)
        Me.btnUltimo.TabIndex = 28
        Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnUltimo, "Vai para o último registro.")
        '
        'btnPrimeiro
        '
        Me.btnPrimeiro.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrimeiro.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrimeiro.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrimeiro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrimeiro.Image = CType(resources.GetObject("btnPrimeiro.Image"), System.Drawing.Image)
        Me.btnPrimeiro.Location = New System.Drawing.Point(8, 16)
        Me.btnPrimeiro.Name = "btnPrimeiro"
        Me.btnPrimeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrimeiro.Size = New System.Drawing.Size(25, 41)
        Me.btnPrimeiro.TabIndex = 25
        Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnPrimeiro, "Vai para o primeiro registro.")
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(542, 212)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 18
        Me.btnCancelar.Text = "&Cancela"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(482, 212)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 17
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
        '
        'grpbPortador
        '
        Me.grpbPortador.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbPortador.BackColor = System.Drawing.SystemColors.Control
        Me.grpbPortador.Controls.Add(Me.cboPortador)
        Me.grpbPortador.Controls.Add(Me.Label1)
        Me.grpbPortador.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpbPortador.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbPortador.Location = New System.Drawing.Point(4, 4)
        Me.grpbPortador.Name = "grpbPortador"
        Me.grpbPortador.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbPortador.Size = New System.Drawing.Size(591, 45)
        Me.grpbPortador.TabIndex = 0
        Me.grpbPortador.TabStop = False
        '
        'cboPortador
        '
        Me.cboPortador.Location = New System.Drawing.Point(132, 16)
        Me.cboPortador.Name = "cboPortador"
        Me.cboPortador.Size = New System.Drawing.Size(452, 22)
        Me.cboPortador.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(120, 22)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "&Portador da Conta"
        '
        'grpbDados
        '
        Me.grpbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbDados.BackColor = System.Drawing.SystemColors.Control
        Me.grpbDados.Controls.Add(Me.cboHistoricoPadrao)
        Me.grpbDados.Controls.Add(Me.txtData)
        Me.grpbDados.Controls.Add(Me.cmd_data)
        Me.grpbDados.Controls.Add(Me.txtDocumento)
        Me.grpbDados.Controls.Add(Me.txtComplemento)
        Me.grpbDados.Controls.Add(Me.txtValor)
        Me.grpbDados.Controls.Add(Me.cboOperacao)
        Me.grpbDados.Controls.Add(Me.Label6)
        Me.grpbDados.Controls.Add(Me.Label4)
        Me.grpbDados.Controls.Add(Me.Label3)
        Me.grpbDados.Controls.Add(Me.Label2)
        Me.grpbDados.Controls.Add(Me.Label5)
        Me.grpbDados.Controls.Add(Me.Label7)
        Me.grpbDados.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbDados.Location = New System.Drawing.Point(4, 40)
        Me.grpbDados.Name = "grpbDados"
        Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbDados.Size = New System.Drawing.Size(591, 165)
        Me.grpbDados.TabIndex = 3
        Me.grpbDados.TabStop = False
        '
        'cboHistoricoPadrao
        '
        Me.cboHistoricoPadrao.Location = New System.Drawing.Point(132, 40)
        Me.cboHistoricoPadrao.Name = "cboHistoricoPadrao"
        Me.cboHistoricoPadrao.Size = New System.Drawing.Size(320, 22)
        Me.cboHistoricoPadrao.TabIndex = 8
        '
        'txtData
        '
        Me.txtData.AcceptsReturn = True
        Me.txtData.AutoSize = False
        Me.txtData.BackColor = System.Drawing.Color.White
        Me.txtData.Location = New System.Drawing.Point(132, 16)
        Me.txtData.MaxLength = 10
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(92, 22)
        Me.txtData.TabIndex = 5
        Me.txtData.Text = ""
        '
        'txtDocumento
        '
        Me.txtDocumento.AcceptsReturn = True
        Me.txtDocumento.AutoSize = False
        Me.txtDocumento.BackColor = System.Drawing.Color.White
        Me.txtDocumento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDocumento.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDocumento.ForeColor = System.Drawing.Color.Black
        Me.txtDocumento.Location = New System.Drawing.Point(132, 112)
        Me.txtDocumento.MaxLength = 8
        Me.txtDocumento.Name = "txtDocumento"
        Me.txtDocumento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDocumento.Size = New System.Drawing.Size(101, 22)
        Me.txtDocumento.TabIndex = 14
        Me.txtDocumento.Text = ""
        '
        'txtComplemento
        '
        Me.txtComplemento.AcceptsReturn = True
        Me.txtComplemento.AutoSize = False
        Me.txtComplemento.BackColor = System.Drawing.Color.White
        Me.txtComplemento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComplemento.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComplemento.ForeColor = System.Drawing.Color.Black
        Me.txtComplemento.Location = New System.Drawing.Point(132, 136)
        Me.txtComplemento.MaxLength = 40
        Me.txtComplemento.Name = "txtComplemento"
        Me.txtComplemento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComplemento.Size = New System.Drawing.Size(356, 22)
        Me.txtComplemento.TabIndex = 16
        Me.txtComplemento.Text = ""
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = True
        Me.txtValor.AutoSize = False
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(132, 88)
        Me.txtValor.MaxLength = 9
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(93, 22)
        Me.txtValor.TabIndex = 12
        Me.txtValor.Text = ""
        '
        'cboOperacao
        '
        Me.cboOperacao.BackColor = System.Drawing.SystemColors.Window
        Me.cboOperacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboOperacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperacao.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboOperacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboOperacao.Location = New System.Drawing.Point(132, 64)
        Me.cboOperacao.Name = "cboOperacao"
        Me.cboOperacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboOperacao.Size = New System.Drawing.Size(33, 22)
        Me.cboOperacao.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(120, 22)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "&Data do Movimento"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(8, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(120, 22)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "&Nr. Documento"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(8, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(120, 22)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Co&mplemento"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(120, 22)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "&Histórico"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(8, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(120, 22)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "&Valor"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(120, 22)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "O&peração"
        '
        'frm_move
        '
        Me.frm_move.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_move.BackColor = System.Drawing.SystemColors.Control
        Me.frm_move.Controls.Add(Me.btnProximo)
        Me.frm_move.Controls.Add(Me.btnAnterior)
        Me.frm_move.Controls.Add(Me.btnUltimo)
        Me.frm_move.Controls.Add(Me.btnPrimeiro)
        Me.frm_move.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_move.Location = New System.Drawing.Point(450, 204)
        Me.frm_move.Name = "frm_move"
        Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_move.Size = New System.Drawing.Size(145, 65)
        Me.frm_move.TabIndex = 24
        Me.frm_move.TabStop = False
        '
        'MovimentoBancario
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(600, 274)
        Me.Controls.Add(Me.grpbPortador)
        Me.Controls.Add(Me.grpbDados)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.frm_move)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(110, 246)
        Me.Name = "MovimentoBancario"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Movimentação Bancária"
        Me.grpbPortador.ResumeLayout(False)
        Me.grpbDados.ResumeLayout(False)
        Me.frm_move.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmd_data As System.Windows.Forms.Button
    Public WithEvents txtDocumento As System.Windows.Forms.TextBox
    Public WithEvents txtComplemento As System.Windows.Forms.TextBox
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Public WithEvents cboOperacao As System.Windows.Forms.ComboBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents frm_move As System.Windows.Forms.GroupBox
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents grpbPortador As System.Windows.Forms.GroupBox
    Public WithEvents grpbDados As System.Windows.Forms.GroupBox
    Public WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents cboPortador As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
    Friend WithEvents cboHistoricoPadrao As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
#End Region 
End Class
