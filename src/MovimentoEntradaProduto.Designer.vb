<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MovimentoEntradaProduto
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoEntradaProduto))
		Me.btnNovo = New System.Windows.Forms.Button
		Me.btnAlterar = New System.Windows.Forms.Button
		Me.btnExcluir = New System.Windows.Forms.Button
		Me.btnPesquisa = New System.Windows.Forms.Button
		Me.btnOk = New System.Windows.Forms.Button
		Me.btnCancelar = New System.Windows.Forms.Button
		Me.grbDados = New System.Windows.Forms.GroupBox
		Me.txtSubstituicao = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.txtDesconto = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtTotalProduto = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtTotalNota = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.dtgDados = New sgp_cadastro.DataGridTeste
		Me.cboSubEstoque = New System.Windows.Forms.ComboBox
		Me.Label85 = New System.Windows.Forms.Label
		Me.cboFornecedor = New System.Windows.Forms.ComboBox
		Me.txtNumeroDocumento = New System.Windows.Forms.TextBox
		Me.cboTipoEntrada = New System.Windows.Forms.ComboBox
		Me.txtDataEntrada = New System.Windows.Forms.TextBox
		Me.Label81 = New System.Windows.Forms.Label
		Me.Label86 = New System.Windows.Forms.Label
		Me.Label87 = New System.Windows.Forms.Label
		Me.Label88 = New System.Windows.Forms.Label
		Me.btnSair = New System.Windows.Forms.Button
		Me.grbMove = New System.Windows.Forms.GroupBox
		Me.btnPrimeiro = New System.Windows.Forms.Button
		Me.btnUltimo = New System.Windows.Forms.Button
		Me.btnAnterior = New System.Windows.Forms.Button
		Me.btnProximo = New System.Windows.Forms.Button
		Me.grbDados.SuspendLayout()
		CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grbMove.SuspendLayout()
		Me.SuspendLayout()
		Me.btnNovo.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
		Me.btnNovo.Location = New System.Drawing.Point(12, 440)
		Me.btnNovo.Name = "btnNovo"
		Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnNovo.Size = New System.Drawing.Size(53, 57)
		Me.btnNovo.TabIndex = 38
		Me.btnNovo.Text = "&Novo"
		Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnAlterar.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
		Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
		Me.btnAlterar.Location = New System.Drawing.Point(72, 440)
		Me.btnAlterar.Name = "btnAlterar"
		Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
		Me.btnAlterar.TabIndex = 39
		Me.btnAlterar.Text = "&Alterar"
		Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnExcluir.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
		Me.btnExcluir.Location = New System.Drawing.Point(132, 440)
		Me.btnExcluir.Name = "btnExcluir"
		Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
		Me.btnExcluir.TabIndex = 40
		Me.btnExcluir.Text = "&Excluir"
		Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnPesquisa.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
		Me.btnPesquisa.Location = New System.Drawing.Point(192, 440)
		Me.btnPesquisa.Name = "btnPesquisa"
		Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
		Me.btnPesquisa.TabIndex = 41
		Me.btnPesquisa.Text = "&Pesq."
		Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.btnOk.BackColor = System.Drawing.SystemColors.Control
		Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		Me.btnOk.Location = New System.Drawing.Point(616, 440)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOk.Size = New System.Drawing.Size(53, 57)
		Me.btnOk.TabIndex = 45
		Me.btnOk.Text = "&Ok"
		Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
		Me.btnCancelar.Location = New System.Drawing.Point(676, 440)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
		Me.btnCancelar.TabIndex = 46
		Me.btnCancelar.Text = "&Cancelar"
		Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.grbDados.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right)
		Me.grbDados.Controls.Add(Me.txtSubstituicao)
		Me.grbDados.Controls.Add(Me.Label4)
		Me.grbDados.Controls.Add(Me.txtDesconto)
		Me.grbDados.Controls.Add(Me.Label3)
		Me.grbDados.Controls.Add(Me.txtTotalProduto)
		Me.grbDados.Controls.Add(Me.Label2)
		Me.grbDados.Controls.Add(Me.txtTotalNota)
		Me.grbDados.Controls.Add(Me.Label1)
		Me.grbDados.Controls.Add(Me.dtgDados)
		Me.grbDados.Controls.Add(Me.cboSubEstoque)
		Me.grbDados.Controls.Add(Me.Label85)
		Me.grbDados.Controls.Add(Me.cboFornecedor)
		Me.grbDados.Controls.Add(Me.txtNumeroDocumento)
		Me.grbDados.Controls.Add(Me.cboTipoEntrada)
		Me.grbDados.Controls.Add(Me.txtDataEntrada)
		Me.grbDados.Controls.Add(Me.Label81)
		Me.grbDados.Controls.Add(Me.Label86)
		Me.grbDados.Controls.Add(Me.Label87)
		Me.grbDados.Controls.Add(Me.Label88)
		Me.grbDados.ForeColor = System.Drawing.Color.Black
		Me.grbDados.Location = New System.Drawing.Point(8, 4)
		Me.grbDados.Name = "grbDados"
		Me.grbDados.Size = New System.Drawing.Size(720, 432)
		Me.grbDados.TabIndex = 0
		Me.grbDados.TabStop = False
		Me.txtSubstituicao.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.txtSubstituicao.Location = New System.Drawing.Point(168, 408)
		Me.txtSubstituicao.MaxLength = 13
		Me.txtSubstituicao.Name = "txtSubstituicao"
		Me.txtSubstituicao.Size = New System.Drawing.Size(76, 20)
		Me.txtSubstituicao.TabIndex = 17
		Me.txtSubstituicao.Text = ""
		Me.txtSubstituicao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.Label4.Location = New System.Drawing.Point(8, 408)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(156, 20)
		Me.Label4.TabIndex = 16
		Me.Label4.Text = "ICMS Substituição"
		Me.txtDesconto.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.txtDesconto.Location = New System.Drawing.Point(168, 384)
		Me.txtDesconto.MaxLength = 13
		Me.txtDesconto.Name = "txtDesconto"
		Me.txtDesconto.Size = New System.Drawing.Size(76, 20)
		Me.txtDesconto.TabIndex = 13
		Me.txtDesconto.Text = ""
		Me.txtDesconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.Label3.Location = New System.Drawing.Point(8, 384)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(156, 20)
		Me.Label3.TabIndex = 12
		Me.Label3.Text = "Valor do desconto"
		Me.txtTotalProduto.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.txtTotalProduto.Location = New System.Drawing.Point(556, 384)
		Me.txtTotalProduto.MaxLength = 13
		Me.txtTotalProduto.Name = "txtTotalProduto"
		Me.txtTotalProduto.Size = New System.Drawing.Size(76, 20)
		Me.txtTotalProduto.TabIndex = 15
		Me.txtTotalProduto.Text = ""
		Me.txtTotalProduto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.Label2.Location = New System.Drawing.Point(396, 384)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(156, 20)
		Me.Label2.TabIndex = 14
		Me.Label2.Text = "Total dos Produtos"
		Me.txtTotalNota.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.txtTotalNota.Location = New System.Drawing.Point(556, 408)
		Me.txtTotalNota.MaxLength = 13
		Me.txtTotalNota.Name = "txtTotalNota"
		Me.txtTotalNota.Size = New System.Drawing.Size(76, 20)
		Me.txtTotalNota.TabIndex = 19
		Me.txtTotalNota.Text = ""
		Me.txtTotalNota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.Label1.Location = New System.Drawing.Point(396, 408)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(156, 20)
		Me.Label1.TabIndex = 18
		Me.Label1.Text = "Total da Nota"
		Me.dtgDados.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right)
		Me.dtgDados.DataMember = ""
		Me.dtgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dtgDados.Location = New System.Drawing.Point(4, 96)
		Me.dtgDados.Name = "dtgDados"
		Me.dtgDados.Size = New System.Drawing.Size(712, 284)
		Me.dtgDados.TabIndex = 11
		Me.cboSubEstoque.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cboSubEstoque.Location = New System.Drawing.Point(556, 44)
		Me.cboSubEstoque.Name = "cboSubEstoque"
		Me.cboSubEstoque.Size = New System.Drawing.Size(100, 21)
		Me.cboSubEstoque.TabIndex = 8
		Me.Label85.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.Label85.Location = New System.Drawing.Point(396, 44)
		Me.Label85.Name = "Label85"
		Me.Label85.Size = New System.Drawing.Size(156, 20)
		Me.Label85.TabIndex = 7
		Me.Label85.Text = "&Sub-Estoque de Entrada"
		Me.cboFornecedor.Location = New System.Drawing.Point(168, 68)
		Me.cboFornecedor.Name = "cboFornecedor"
		Me.cboFornecedor.Size = New System.Drawing.Size(356, 21)
		Me.cboFornecedor.TabIndex = 10
		Me.txtNumeroDocumento.Location = New System.Drawing.Point(556, 20)
		Me.txtNumeroDocumento.MaxLength = 10
		Me.txtNumeroDocumento.Name = "txtNumeroDocumento"
		Me.txtNumeroDocumento.Size = New System.Drawing.Size(76, 20)
		Me.txtNumeroDocumento.TabIndex = 4
		Me.txtNumeroDocumento.Text = ""
		Me.cboTipoEntrada.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.cboTipoEntrada.Location = New System.Drawing.Point(168, 44)
		Me.cboTipoEntrada.MaxLength = 1
		Me.cboTipoEntrada.Name = "cboTipoEntrada"
		Me.cboTipoEntrada.Size = New System.Drawing.Size(184, 21)
		Me.cboTipoEntrada.TabIndex = 6
		Me.txtDataEntrada.Location = New System.Drawing.Point(168, 20)
		Me.txtDataEntrada.MaxLength = 10
		Me.txtDataEntrada.Name = "txtDataEntrada"
		Me.txtDataEntrada.TabIndex = 2
		Me.txtDataEntrada.Text = ""
		Me.Label81.Location = New System.Drawing.Point(8, 20)
		Me.Label81.Name = "Label81"
		Me.Label81.Size = New System.Drawing.Size(156, 20)
		Me.Label81.TabIndex = 1
		Me.Label81.Text = "&Data da entrada"
		Me.Label86.Location = New System.Drawing.Point(8, 68)
		Me.Label86.Name = "Label86"
		Me.Label86.Size = New System.Drawing.Size(156, 20)
		Me.Label86.TabIndex = 9
		Me.Label86.Text = "&Fornecedor"
		Me.Label87.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.Label87.Location = New System.Drawing.Point(8, 44)
		Me.Label87.Name = "Label87"
		Me.Label87.Size = New System.Drawing.Size(156, 20)
		Me.Label87.TabIndex = 5
		Me.Label87.Text = "&Tipo da Entrada"
		Me.Label88.Location = New System.Drawing.Point(396, 20)
		Me.Label88.Name = "Label88"
		Me.Label88.Size = New System.Drawing.Size(156, 20)
		Me.Label88.TabIndex = 3
		Me.Label88.Text = "Número do documento"
		Me.btnSair.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.btnSair.BackColor = System.Drawing.SystemColors.Control
		Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(252, 440)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSair.Size = New System.Drawing.Size(53, 57)
		Me.btnSair.TabIndex = 48
		Me.btnSair.Text = "&Sair"
		Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.grbMove.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.grbMove.BackColor = System.Drawing.SystemColors.Control
		Me.grbMove.Controls.Add(Me.btnPrimeiro)
		Me.grbMove.Controls.Add(Me.btnUltimo)
		Me.grbMove.Controls.Add(Me.btnAnterior)
		Me.grbMove.Controls.Add(Me.btnProximo)
		Me.grbMove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grbMove.Location = New System.Drawing.Point(584, 432)
		Me.grbMove.Name = "grbMove"
		Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grbMove.Size = New System.Drawing.Size(145, 65)
		Me.grbMove.TabIndex = 50
		Me.grbMove.TabStop = False
		Me.btnPrimeiro.BackColor = System.Drawing.SystemColors.Control
		Me.btnPrimeiro.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPrimeiro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPrimeiro.Image = CType(resources.GetObject("btnPrimeiro.Image"), System.Drawing.Image)
		Me.btnPrimeiro.Location = New System.Drawing.Point(8, 16)
		Me.btnPrimeiro.Name = "btnPrimeiro"
		Me.btnPrimeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnPrimeiro.Size = New System.Drawing.Size(25, 41)
		Me.btnPrimeiro.TabIndex = 29
		Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnUltimo.BackColor = System.Drawing.SystemColors.Control
		Me.btnUltimo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnUltimo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnUltimo.Image = CType(resources.GetObject("btnUltimo.Image"), System.Drawing.Image)
		Me.btnUltimo.Location = New System.Drawing.Point(112, 16)
		Me.btnUltimo.Name = "btnUltimo"
		Me.btnUltimo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnUltimo.Size = New System.Drawing.Size(25, 41)
		Me.btnUltimo.TabIndex = 32
		Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnAnterior.BackColor = System.Drawing.SystemColors.Control
		Me.btnAnterior.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAnterior.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAnterior.Image = CType(resources.GetObject("btnAnterior.Image"), System.Drawing.Image)
		Me.btnAnterior.Location = New System.Drawing.Point(40, 16)
		Me.btnAnterior.Name = "btnAnterior"
		Me.btnAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAnterior.Size = New System.Drawing.Size(25, 41)
		Me.btnAnterior.TabIndex = 30
		Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btnProximo.BackColor = System.Drawing.SystemColors.Control
		Me.btnProximo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnProximo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnProximo.Image = CType(resources.GetObject("btnProximo.Image"), System.Drawing.Image)
		Me.btnProximo.Location = New System.Drawing.Point(80, 16)
		Me.btnProximo.Name = "btnProximo"
		Me.btnProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnProximo.Size = New System.Drawing.Size(25, 41)
		Me.btnProximo.TabIndex = 31
		Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(736, 502)
		Me.Controls.Add(Me.grbDados)
		Me.Controls.Add(Me.grbMove)
		Me.Controls.Add(Me.btnSair)
		Me.Controls.Add(Me.btnPesquisa)
		Me.Controls.Add(Me.btnExcluir)
		Me.Controls.Add(Me.btnAlterar)
		Me.Controls.Add(Me.btnNovo)
		Me.Controls.Add(Me.btnCancelar)
		Me.Controls.Add(Me.btnOk)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "MovimentoEntradaProduto"
		Me.Text = "Entrada de Produtos"
		Me.grbDados.ResumeLayout(False)
		CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grbMove.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents btnNovo As System.Windows.Forms.Button
	Public WithEvents btnAlterar As System.Windows.Forms.Button
	Public WithEvents btnExcluir As System.Windows.Forms.Button
	Public WithEvents btnPesquisa As System.Windows.Forms.Button
	Public WithEvents btnOk As System.Windows.Forms.Button
	Public WithEvents btnCancelar As System.Windows.Forms.Button
	Public WithEvents btnSair As System.Windows.Forms.Button
	Public WithEvents grbMove As System.Windows.Forms.GroupBox
	Public WithEvents btnProximo As System.Windows.Forms.Button
	Public WithEvents btnAnterior As System.Windows.Forms.Button
	Public WithEvents btnPrimeiro As System.Windows.Forms.Button
	Public WithEvents btnUltimo As System.Windows.Forms.Button
	Friend WithEvents Label81 As System.Windows.Forms.Label
	Friend WithEvents Label85 As System.Windows.Forms.Label
	Friend WithEvents Label86 As System.Windows.Forms.Label
	Friend WithEvents Label87 As System.Windows.Forms.Label
	Friend WithEvents Label88 As System.Windows.Forms.Label
	Friend WithEvents cboFornecedor As System.Windows.Forms.ComboBox
	Friend WithEvents txtNumeroDocumento As System.Windows.Forms.TextBox
	Friend WithEvents cboTipoEntrada As System.Windows.Forms.ComboBox
	Friend WithEvents txtTotalNota As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtTotalProduto As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtDesconto As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtSubstituicao As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtDataEntrada As System.Windows.Forms.TextBox
	Friend WithEvents dtgDados As sgp_cadastro.DataGridTeste
	Friend WithEvents grbDados As System.Windows.Forms.GroupBox
	Friend WithEvents cboSubEstoque As System.Windows.Forms.ComboBox
#End Region
End Class
