Partial Class CadastroPortadorFinanceiro
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CadastroPortadorFinanceiro))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btnNovo = New System.Windows.Forms.Button
		Me.btnAlterar = New System.Windows.Forms.Button
		Me.btnExcluir = New System.Windows.Forms.Button
		Me.btnSair = New System.Windows.Forms.Button
		Me.btnPrimeiro = New System.Windows.Forms.Button
		Me.btnUltimo = New System.Windows.Forms.Button
		Me.btnAnterior = New System.Windows.Forms.Button
		Me.btnProximo = New System.Windows.Forms.Button
		Me.btnCancelar = New System.Windows.Forms.Button
		Me.btnOk = New System.Windows.Forms.Button
		Me.grpbDados = New System.Windows.Forms.GroupBox
		Me.txtCodigoCedente = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtContaBancaria = New System.Windows.Forms.TextBox
		Me.lblContaBancaria = New System.Windows.Forms.Label
		Me.txtCodigoAgencia = New System.Windows.Forms.TextBox
		Me.lblCodigoAgencia = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.chkbInstituicaoFinanceira = New System.Windows.Forms.CheckBox
		Me.cboEmpresa = New System.Windows.Forms.ComboBox
		Me._Label3_3 = New System.Windows.Forms.Label
		Me.txtCodigo = New System.Windows.Forms.TextBox
		Me.cboContaContabil = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
		Me.txtContaContabil = New System.Windows.Forms.TextBox
		Me.lblCodigo = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.cboBanco = New System.Windows.Forms.ComboBox
		Me.txtNomeAgencia = New System.Windows.Forms.TextBox
		Me.txtNome = New System.Windows.Forms.TextBox
		Me.lblNomeAgencia = New System.Windows.Forms.Label
		Me.lblBanco = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.grpbMove = New System.Windows.Forms.GroupBox
		Me.grpbDados.SuspendLayout()
		Me.grpbMove.SuspendLayout()
		Me.SuspendLayout()
		Me.btnNovo.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
		Me.btnNovo.Location = New System.Drawing.Point(8, 305)
		Me.btnNovo.Name = "btnNovo"
		Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnNovo.Size = New System.Drawing.Size(53, 57)
		Me.btnNovo.TabIndex = 12
		Me.btnNovo.Text = "&Novo"
		Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
		Me.btnAlterar.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
		Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
		Me.btnAlterar.Location = New System.Drawing.Point(68, 305)
		Me.btnAlterar.Name = "btnAlterar"
		Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
		Me.btnAlterar.TabIndex = 13
		Me.btnAlterar.Text = "&Alterar"
		Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
		Me.btnExcluir.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
		Me.btnExcluir.Location = New System.Drawing.Point(128, 305)
		Me.btnExcluir.Name = "btnExcluir"
		Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
		Me.btnExcluir.TabIndex = 14
		Me.btnExcluir.Text = "&Excluir"
		Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
		Me.btnSair.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.btnSair.BackColor = System.Drawing.SystemColors.Control
		Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(188, 305)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSair.Size = New System.Drawing.Size(53, 57)
		Me.btnSair.TabIndex = 15
		Me.btnSair.Text = "&Sair"
		Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
		Me.btnPrimeiro.BackColor = System.Drawing.SystemColors.Control
		Me.btnPrimeiro.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPrimeiro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPrimeiro.Image = CType(resources.GetObject("btnPrimeiro.Image"), System.Drawing.Image)
		Me.btnPrimeiro.Location = New System.Drawing.Point(8, 16)
		Me.btnPrimeiro.Name = "btnPrimeiro"
		Me.btnPrimeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnPrimeiro.Size = New System.Drawing.Size(25, 41)
		Me.btnPrimeiro.TabIndex = 17
		Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnPrimeiro, "Vai para o primeiro registro.")
		Me.btnUltimo.BackColor = System.Drawing.SystemColors.Control
		Me.btnUltimo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnUltimo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnUltimo.Image = CType(resources.GetObject("btnUltimo.Image"), System.Drawing.Image)
		Me.btnUltimo.Location = New System.Drawing.Point(112, 16)
		Me.btnUltimo.Name = "btnUltimo"
		Me.btnUltimo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnUltimo.Size = New System.Drawing.Size(25, 41)
		Me.btnUltimo.TabIndex = 20
		Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnUltimo, "Vai para o último registro.")
		Me.btnAnterior.BackColor = System.Drawing.SystemColors.Control
		Me.btnAnterior.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAnterior.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAnterior.Image = CType(resources.GetObject("btnAnterior.Image"), System.Drawing.Image)
		Me.btnAnterior.Location = New System.Drawing.Point(40, 16)
		Me.btnAnterior.Name = "btnAnterior"
		Me.btnAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAnterior.Size = New System.Drawing.Size(25, 41)
		Me.btnAnterior.TabIndex = 18
		Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnAnterior, "Vai para o registro anterior.")
		Me.btnProximo.BackColor = System.Drawing.SystemColors.Control
		Me.btnProximo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnProximo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnProximo.Image = CType(resources.GetObject("btnProximo.Image"), System.Drawing.Image)
		Me.btnProximo.Location = New System.Drawing.Point(80, 16)
		Me.btnProximo.Name = "btnProximo"
		Me.btnProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnProximo.Size = New System.Drawing.Size(25, 41)
		Me.btnProximo.TabIndex = 19
		Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
		Me.btnCancelar.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
		Me.btnCancelar.Location = New System.Drawing.Point(527, 305)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
		Me.btnCancelar.TabIndex = 11
		Me.btnCancelar.Text = "&Cancelar"
		Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
		Me.btnOk.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnOk.BackColor = System.Drawing.SystemColors.Control
		Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		Me.btnOk.Location = New System.Drawing.Point(467, 305)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOk.Size = New System.Drawing.Size(53, 57)
		Me.btnOk.TabIndex = 10
		Me.btnOk.Text = "&Ok"
		Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
		Me.grpbDados.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right
		Me.grpbDados.BackColor = System.Drawing.SystemColors.Control
		Me.grpbDados.Controls.Add(Me.txtCodigoCedente)
		Me.grpbDados.Controls.Add(Me.Label3)
		Me.grpbDados.Controls.Add(Me.txtContaBancaria)
		Me.grpbDados.Controls.Add(Me.lblContaBancaria)
		Me.grpbDados.Controls.Add(Me.txtCodigoAgencia)
		Me.grpbDados.Controls.Add(Me.lblCodigoAgencia)
		Me.grpbDados.Controls.Add(Me.Label1)
		Me.grpbDados.Controls.Add(Me.chkbInstituicaoFinanceira)
		Me.grpbDados.Controls.Add(Me.cboEmpresa)
		Me.grpbDados.Controls.Add(Me._Label3_3)
		Me.grpbDados.Controls.Add(Me.txtCodigo)
		Me.grpbDados.Controls.Add(Me.cboContaContabil)
		Me.grpbDados.Controls.Add(Me.txtContaContabil)
		Me.grpbDados.Controls.Add(Me.lblCodigo)
		Me.grpbDados.Controls.Add(Me.Label5)
		Me.grpbDados.Controls.Add(Me.cboBanco)
		Me.grpbDados.Controls.Add(Me.txtNomeAgencia)
		Me.grpbDados.Controls.Add(Me.txtNome)
		Me.grpbDados.Controls.Add(Me.lblNomeAgencia)
		Me.grpbDados.Controls.Add(Me.lblBanco)
		Me.grpbDados.Controls.Add(Me.Label2)
		Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpbDados.Location = New System.Drawing.Point(8, 0)
		Me.grpbDados.Name = "grpbDados"
		Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpbDados.Size = New System.Drawing.Size(572, 298)
		Me.grpbDados.TabIndex = 0
		Me.grpbDados.TabStop = False
		Me.txtCodigoCedente.AcceptsReturn = True
		Me.txtCodigoCedente.AutoSize = False
		Me.txtCodigoCedente.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodigoCedente.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodigoCedente.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodigoCedente.Location = New System.Drawing.Point(156, 268)
		Me.txtCodigoCedente.MaxLength = 20
		Me.txtCodigoCedente.Name = "txtCodigoCedente"
		Me.txtCodigoCedente.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodigoCedente.Size = New System.Drawing.Size(184, 21)
		Me.txtCodigoCedente.TabIndex = 21
		Me.txtCodigoCedente.Text = ""
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label3.Location = New System.Drawing.Point(8, 268)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(144, 21)
		Me.Label3.TabIndex = 20
		Me.Label3.Text = "Codigo do Cedente"
		Me.txtContaBancaria.AcceptsReturn = True
		Me.txtContaBancaria.AutoSize = False
		Me.txtContaBancaria.BackColor = System.Drawing.Color.White
		Me.txtContaBancaria.Location = New System.Drawing.Point(156, 156)
		Me.txtContaBancaria.MaxLength = 10
		Me.txtContaBancaria.Name = "txtContaBancaria"
		Me.txtContaBancaria.Size = New System.Drawing.Size(80, 21)
		Me.txtContaBancaria.TabIndex = 13
		Me.txtContaBancaria.Text = ""
		Me.lblContaBancaria.BackColor = System.Drawing.SystemColors.Control
		Me.lblContaBancaria.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblContaBancaria.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblContaBancaria.Location = New System.Drawing.Point(8, 156)
		Me.lblContaBancaria.Name = "lblContaBancaria"
		Me.lblContaBancaria.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblContaBancaria.Size = New System.Drawing.Size(144, 21)
		Me.lblContaBancaria.TabIndex = 12
		Me.lblContaBancaria.Text = "Número da conta bancária"
		Me.txtCodigoAgencia.AcceptsReturn = True
		Me.txtCodigoAgencia.AutoSize = False
		Me.txtCodigoAgencia.BackColor = System.Drawing.Color.White
		Me.txtCodigoAgencia.Location = New System.Drawing.Point(156, 212)
		Me.txtCodigoAgencia.MaxLength = 6
		Me.txtCodigoAgencia.Name = "txtCodigoAgencia"
		Me.txtCodigoAgencia.Size = New System.Drawing.Size(52, 21)
		Me.txtCodigoAgencia.TabIndex = 17
		Me.txtCodigoAgencia.Text = ""
		Me.lblCodigoAgencia.BackColor = System.Drawing.SystemColors.Control
		Me.lblCodigoAgencia.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCodigoAgencia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblCodigoAgencia.Location = New System.Drawing.Point(8, 212)
		Me.lblCodigoAgencia.Name = "lblCodigoAgencia"
		Me.lblCodigoAgencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCodigoAgencia.Size = New System.Drawing.Size(144, 21)
		Me.lblCodigoAgencia.TabIndex = 16
		Me.lblCodigoAgencia.Text = "Código da agência"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 128)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(144, 21)
		Me.Label1.TabIndex = 10
		Me.Label1.Text = "Tipo de portador"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkbInstituicaoFinanceira.BackColor = System.Drawing.SystemColors.Control
		Me.chkbInstituicaoFinanceira.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkbInstituicaoFinanceira.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkbInstituicaoFinanceira.Location = New System.Drawing.Point(156, 128)
		Me.chkbInstituicaoFinanceira.Name = "chkbInstituicaoFinanceira"
		Me.chkbInstituicaoFinanceira.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkbInstituicaoFinanceira.Size = New System.Drawing.Size(168, 21)
		Me.chkbInstituicaoFinanceira.TabIndex = 11
		Me.chkbInstituicaoFinanceira.Text = "Instituição Financeira"
		Me.cboEmpresa.BackColor = System.Drawing.SystemColors.Window
		Me.cboEmpresa.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboEmpresa.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboEmpresa.Location = New System.Drawing.Point(156, 72)
		Me.cboEmpresa.Name = "cboEmpresa"
		Me.cboEmpresa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboEmpresa.Size = New System.Drawing.Size(329, 21)
		Me.cboEmpresa.TabIndex = 6
		Me._Label3_3.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_3.Location = New System.Drawing.Point(8, 72)
		Me._Label3_3.Name = "_Label3_3"
		Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_3.Size = New System.Drawing.Size(144, 21)
		Me._Label3_3.TabIndex = 5
		Me._Label3_3.Text = "Empresa"
		Me.txtCodigo.AcceptsReturn = True
		Me.txtCodigo.AutoSize = False
		Me.txtCodigo.BackColor = System.Drawing.Color.White
		Me.txtCodigo.Location = New System.Drawing.Point(156, 16)
		Me.txtCodigo.MaxLength = 4
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.Size = New System.Drawing.Size(34, 21)
		Me.txtCodigo.TabIndex = 2
		Me.txtCodigo.Text = ""
		Me.cboContaContabil.BackColor = System.Drawing.Color.White
		Me.cboContaContabil.ForeColor = System.Drawing.Color.Black
		Me.cboContaContabil.Location = New System.Drawing.Point(256, 100)
		Me.cboContaContabil.Name = "cboContaContabil"
		Me.cboContaContabil.Size = New System.Drawing.Size(308, 21)
		Me.cboContaContabil.TabIndex = 9
		Me.txtContaContabil.AcceptsReturn = True
		Me.txtContaContabil.AutoSize = False
		Me.txtContaContabil.BackColor = System.Drawing.SystemColors.Window
		Me.txtContaContabil.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtContaContabil.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtContaContabil.Location = New System.Drawing.Point(156, 100)
		Me.txtContaContabil.MaxLength = 9
		Me.txtContaContabil.Name = "txtContaContabil"
		Me.txtContaContabil.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtContaContabil.Size = New System.Drawing.Size(94, 21)
		Me.txtContaContabil.TabIndex = 8
		Me.txtContaContabil.Text = ""
		Me.lblCodigo.BackColor = System.Drawing.SystemColors.Control
		Me.lblCodigo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCodigo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCodigo.Location = New System.Drawing.Point(8, 16)
		Me.lblCodigo.Name = "lblCodigo"
		Me.lblCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCodigo.Size = New System.Drawing.Size(144, 21)
		Me.lblCodigo.TabIndex = 1
		Me.lblCodigo.Text = "Có&digo do portador"
		Me.lblCodigo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 100)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(144, 21)
		Me.Label5.TabIndex = 7
		Me.Label5.Text = "Conta contábil"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cboBanco.BackColor = System.Drawing.SystemColors.Window
		Me.cboBanco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboBanco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBanco.Location = New System.Drawing.Point(156, 184)
		Me.cboBanco.Name = "cboBanco"
		Me.cboBanco.Size = New System.Drawing.Size(348, 21)
		Me.cboBanco.TabIndex = 15
		Me.txtNomeAgencia.AcceptsReturn = True
		Me.txtNomeAgencia.AutoSize = False
		Me.txtNomeAgencia.BackColor = System.Drawing.SystemColors.Window
		Me.txtNomeAgencia.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNomeAgencia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNomeAgencia.Location = New System.Drawing.Point(156, 240)
		Me.txtNomeAgencia.MaxLength = 30
		Me.txtNomeAgencia.Name = "txtNomeAgencia"
		Me.txtNomeAgencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNomeAgencia.Size = New System.Drawing.Size(268, 21)
		Me.txtNomeAgencia.TabIndex = 19
		Me.txtNomeAgencia.Text = ""
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.AutoSize = False
		Me.txtNome.BackColor = System.Drawing.SystemColors.Window
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(156, 44)
		Me.txtNome.MaxLength = 40
		Me.txtNome.Name = "txtNome"
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(347, 21)
		Me.txtNome.TabIndex = 4
		Me.txtNome.Text = ""
		Me.lblNomeAgencia.BackColor = System.Drawing.SystemColors.Control
		Me.lblNomeAgencia.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNomeAgencia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblNomeAgencia.Location = New System.Drawing.Point(8, 240)
		Me.lblNomeAgencia.Name = "lblNomeAgencia"
		Me.lblNomeAgencia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNomeAgencia.Size = New System.Drawing.Size(144, 21)
		Me.lblNomeAgencia.TabIndex = 18
		Me.lblNomeAgencia.Text = "Nome da agência"
		Me.lblBanco.BackColor = System.Drawing.SystemColors.Control
		Me.lblBanco.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBanco.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblBanco.Location = New System.Drawing.Point(8, 184)
		Me.lblBanco.Name = "lblBanco"
		Me.lblBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBanco.Size = New System.Drawing.Size(144, 21)
		Me.lblBanco.TabIndex = 14
		Me.lblBanco.Text = "Banco"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label2.Location = New System.Drawing.Point(8, 44)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(144, 21)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "No&me do portador"
		Me.grpbMove.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.grpbMove.BackColor = System.Drawing.SystemColors.Control
		Me.grpbMove.Controls.Add(Me.btnPrimeiro)
		Me.grpbMove.Controls.Add(Me.btnUltimo)
		Me.grpbMove.Controls.Add(Me.btnAnterior)
		Me.grpbMove.Controls.Add(Me.btnProximo)
		Me.grpbMove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpbMove.Location = New System.Drawing.Point(435, 297)
		Me.grpbMove.Name = "grpbMove"
		Me.grpbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpbMove.Size = New System.Drawing.Size(145, 65)
		Me.grpbMove.TabIndex = 16
		Me.grpbMove.TabStop = False
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnSair
		Me.ClientSize = New System.Drawing.Size(584, 370)
		Me.Controls.Add(Me.grpbDados)
		Me.Controls.Add(Me.btnNovo)
		Me.Controls.Add(Me.btnAlterar)
		Me.Controls.Add(Me.btnExcluir)
		Me.Controls.Add(Me.btnSair)
		Me.Controls.Add(Me.grpbMove)
		Me.Controls.Add(Me.btnCancelar)
		Me.Controls.Add(Me.btnOk)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(152, 147)
		Me.Name = "CadastroPortadorFinanceiro"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Cadastro de Portador Financeiro"
		Me.grpbDados.ResumeLayout(False)
		Me.grpbMove.ResumeLayout(False)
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
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents cboBanco As System.Windows.Forms.ComboBox
	Public WithEvents btnNovo As System.Windows.Forms.Button
	Public WithEvents btnAlterar As System.Windows.Forms.Button
	Public WithEvents btnExcluir As System.Windows.Forms.Button
	Public WithEvents btnSair As System.Windows.Forms.Button
	Public WithEvents btnPrimeiro As System.Windows.Forms.Button
	Public WithEvents btnUltimo As System.Windows.Forms.Button
	Public WithEvents btnAnterior As System.Windows.Forms.Button
	Public WithEvents btnProximo As System.Windows.Forms.Button
	Public WithEvents btnCancelar As System.Windows.Forms.Button
	Public WithEvents btnOk As System.Windows.Forms.Button
	Public WithEvents grpbDados As System.Windows.Forms.GroupBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents grpbMove As System.Windows.Forms.GroupBox
	Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
	Public WithEvents lblCodigo As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents _Label3_3 As System.Windows.Forms.Label
	Public WithEvents txtNomeAgencia As System.Windows.Forms.TextBox
	Public WithEvents chkbInstituicaoFinanceira As System.Windows.Forms.CheckBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtCodigoAgencia As System.Windows.Forms.TextBox
	Public WithEvents cboEmpresa As System.Windows.Forms.ComboBox
	Friend WithEvents cboContaContabil As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
	Public WithEvents txtContaContabil As System.Windows.Forms.TextBox
	Friend WithEvents txtContaBancaria As System.Windows.Forms.TextBox
	Public WithEvents lblContaBancaria As System.Windows.Forms.Label
	Public WithEvents lblCodigoAgencia As System.Windows.Forms.Label
	Public WithEvents lblNomeAgencia As System.Windows.Forms.Label
	Public WithEvents lblBanco As System.Windows.Forms.Label
	Public WithEvents txtCodigoCedente As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
#End Region
End Class
