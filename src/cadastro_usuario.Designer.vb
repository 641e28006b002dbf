<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class cadastro_usuario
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
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_usuario))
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
		Me.rbtInativo = New System.Windows.Forms.RadioButton
		Me.rbtAtivo = New System.Windows.Forms.RadioButton
		Me.cboNivelAcesso = New System.Windows.Forms.ComboBox
		Me.txtSenha = New System.Windows.Forms.TextBox
		Me.txtNome = New System.Windows.Forms.TextBox
		Me.txtCodigo = New System.Windows.Forms.TextBox
		Me.mskHoraSaida = New AxMSMask.AxMaskEdBox
		Me.mskHoraEntrada = New AxMSMask.AxMaskEdBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.grpbMove = New System.Windows.Forms.GroupBox
		Me.grpbDados.SuspendLayout()
		CType(Me.mskHoraSaida, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.mskHoraEntrada, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpbMove.SuspendLayout()
		Me.SuspendLayout()
		Me.btnNovo.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
		Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
		Me.btnNovo.Location = New System.Drawing.Point(8, 228)
		Me.btnNovo.Name = "btnNovo"
		Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnNovo.Size = New System.Drawing.Size(53, 57)
		Me.btnNovo.TabIndex = 18
		Me.btnNovo.Text = "&Novo"
		Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
		Me.btnAlterar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
		Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
		Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
		Me.btnAlterar.Location = New System.Drawing.Point(68, 228)
		Me.btnAlterar.Name = "btnAlterar"
		Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
		Me.btnAlterar.TabIndex = 19
		Me.btnAlterar.Text = "&Alterar"
		Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
		Me.btnExcluir.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
		Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
		Me.btnExcluir.Location = New System.Drawing.Point(128, 228)
		Me.btnExcluir.Name = "btnExcluir"
		Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
		Me.btnExcluir.TabIndex = 20
		Me.btnExcluir.Text = "&Excluir"
		Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
		Me.btnSair.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
		Me.btnSair.BackColor = System.Drawing.SystemColors.Control
		Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(188, 228)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSair.Size = New System.Drawing.Size(53, 57)
		Me.btnSair.TabIndex = 21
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
		Me.btnPrimeiro.TabIndex = 23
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
		Me.btnUltimo.TabIndex = 26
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
		Me.btnAnterior.TabIndex = 24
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
		Me.btnProximo.TabIndex = 25
		Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
		Me.btnCancelar.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
		Me.btnCancelar.Location = New System.Drawing.Point(408, 228)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
		Me.btnCancelar.TabIndex = 17
		Me.btnCancelar.Text = "&Cancelar"
		Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
		Me.btnOk.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.btnOk.BackColor = System.Drawing.SystemColors.Control
		Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		Me.btnOk.Location = New System.Drawing.Point(348, 228)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOk.Size = New System.Drawing.Size(53, 57)
		Me.btnOk.TabIndex = 16
		Me.btnOk.Text = "&Ok"
		Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
		Me.grpbDados.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.grpbDados.BackColor = System.Drawing.SystemColors.Control
		Me.grpbDados.Controls.Add(rbtInativo)
		Me.grpbDados.Controls.Add(rbtAtivo)
		Me.grpbDados.Controls.Add(cboNivelAcesso)
		Me.grpbDados.Controls.Add(txtSenha)
		Me.grpbDados.Controls.Add(txtNome)
		Me.grpbDados.Controls.Add(txtCodigo)
		Me.grpbDados.Controls.Add(mskHoraSaida)
		Me.grpbDados.Controls.Add(mskHoraEntrada)
		Me.grpbDados.Controls.Add(Label4)
		Me.grpbDados.Controls.Add(Label2)
		Me.grpbDados.Controls.Add(Label7)
		Me.grpbDados.Controls.Add(Label6)
		Me.grpbDados.Controls.Add(Label3)
		Me.grpbDados.Controls.Add(Label1)
		Me.grpbDados.Controls.Add(Label5)
		Me.grpbDados.Enabled = False
		Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpbDados.Location = New System.Drawing.Point(8, 8)
		Me.grpbDados.Name = "grpbDados"
		Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpbDados.Size = New System.Drawing.Size(453, 213)
		Me.grpbDados.TabIndex = 0
		Me.grpbDados.TabStop = False
		Me.rbtInativo.Location = New System.Drawing.Point(201, 126)
		Me.rbtInativo.Name = "rbtInativo"
		Me.rbtInativo.Size = New System.Drawing.Size(57, 13)
		Me.rbtInativo.TabIndex = 11
		Me.rbtInativo.Text = "Inativo"
		Me.rbtAtivo.Checked = True
		Me.rbtAtivo.Location = New System.Drawing.Point(119, 126)
		Me.rbtAtivo.Name = "rbtAtivo"
		Me.rbtAtivo.Size = New System.Drawing.Size(57, 13)
		Me.rbtAtivo.TabIndex = 10
		Me.rbtAtivo.TabStop = True
		Me.rbtAtivo.Text = "Ativo"
		Me.cboNivelAcesso.BackColor = System.Drawing.SystemColors.Window
		Me.cboNivelAcesso.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboNivelAcesso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboNivelAcesso.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboNivelAcesso.Location = New System.Drawing.Point(116, 152)
		Me.cboNivelAcesso.Name = "cboNivelAcesso"
		Me.cboNivelAcesso.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboNivelAcesso.Size = New System.Drawing.Size(245, 21)
		Me.cboNivelAcesso.TabIndex = 13
		Me.txtSenha.AcceptsReturn = True
		Me.txtSenha.AutoSize = False
		Me.txtSenha.BackColor = System.Drawing.SystemColors.Window
		Me.txtSenha.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSenha.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSenha.Location = New System.Drawing.Point(116, 180)
		Me.txtSenha.MaxLength = 10
		Me.txtSenha.Name = "txtSenha"
		Me.txtSenha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtSenha.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSenha.Size = New System.Drawing.Size(69, 21)
		Me.txtSenha.TabIndex = 15
		Me.txtSenha.Text = ""
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.AutoSize = False
		Me.txtNome.BackColor = System.Drawing.SystemColors.Window
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(116, 40)
		Me.txtNome.MaxLength = 40
		Me.txtNome.Name = "txtNome"
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(329, 21)
		Me.txtNome.TabIndex = 4
		Me.txtNome.Text = ""
		Me.txtCodigo.AcceptsReturn = True
		Me.txtCodigo.AutoSize = False
		Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodigo.Location = New System.Drawing.Point(116, 16)
		Me.txtCodigo.MaxLength = 2
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodigo.Size = New System.Drawing.Size(25, 19)
		Me.txtCodigo.TabIndex = 2
		Me.txtCodigo.Text = ""
		mskHoraSaida.ContainingControl = Me
		Me.mskHoraSaida.Location = New System.Drawing.Point(116, 96)
		Me.mskHoraSaida.Name = "mskHoraSaida"
		Me.mskHoraSaida.OcxState = CType(resources.GetObject("mskHoraSaida.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mskHoraSaida.Size = New System.Drawing.Size(45, 21)
		Me.mskHoraSaida.TabIndex = 8
		mskHoraEntrada.ContainingControl = Me
		Me.mskHoraEntrada.Location = New System.Drawing.Point(116, 68)
		Me.mskHoraEntrada.Name = "mskHoraEntrada"
		Me.mskHoraEntrada.OcxState = CType(resources.GetObject("mskHoraEntrada.OcxState"), System.Windows.Forms.AxHost.State)
		Me.mskHoraEntrada.Size = New System.Drawing.Size(45, 21)
		Me.mskHoraEntrada.TabIndex = 6
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 180)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(105, 17)
		Me.Label4.TabIndex = 14
		Me.Label4.Text = "Senha"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 152)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(105, 17)
		Me.Label2.TabIndex = 12
		Me.Label2.Text = "Nível de Acesso"
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(8, 124)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(105, 17)
		Me.Label7.TabIndex = 9
		Me.Label7.Text = "Situação"
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(12, 96)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(105, 17)
		Me.Label6.TabIndex = 7
		Me.Label6.Text = "Hora de Saida"
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 68)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(105, 17)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Hora de Entrada"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 40)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(105, 17)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Nome do Usuário"
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(105, 17)
		Me.Label5.TabIndex = 1
		Me.Label5.Text = "Código do Usuário"
		Me.grpbMove.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.grpbMove.BackColor = System.Drawing.SystemColors.Control
		Me.grpbMove.Controls.Add(btnPrimeiro)
		Me.grpbMove.Controls.Add(btnUltimo)
		Me.grpbMove.Controls.Add(btnAnterior)
		Me.grpbMove.Controls.Add(btnProximo)
		Me.grpbMove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpbMove.Location = New System.Drawing.Point(316, 220)
		Me.grpbMove.Name = "grpbMove"
		Me.grpbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpbMove.Size = New System.Drawing.Size(145, 65)
		Me.grpbMove.TabIndex = 22
		Me.grpbMove.TabStop = False
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnSair
		Me.ClientSize = New System.Drawing.Size(469, 293)
		Me.Controls.Add(btnNovo)
		Me.Controls.Add(btnAlterar)
		Me.Controls.Add(btnExcluir)
		Me.Controls.Add(btnSair)
		Me.Controls.Add(grpbDados)
		Me.Controls.Add(grpbMove)
		Me.Controls.Add(btnCancelar)
		Me.Controls.Add(btnOk)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(93, 159)
		Me.Name = "cadastro_usuario"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Cadastro de Usuários"
		Me.grpbDados.ResumeLayout(False)
		CType(Me.mskHoraSaida, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.mskHoraEntrada, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpbMove.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbtAtivo As System.Windows.Forms.RadioButton
    Friend WithEvents rbtInativo As System.Windows.Forms.RadioButton
    Public WithEvents cboNivelAcesso As System.Windows.Forms.ComboBox
    Public WithEvents txtSenha As System.Windows.Forms.TextBox
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Public WithEvents txtCodigo As System.Windows.Forms.TextBox
    Public WithEvents mskHoraSaida As AxMSMask.AxMaskEdBox
    Public WithEvents mskHoraEntrada As AxMSMask.AxMaskEdBox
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
    Public WithEvents grpbMove As System.Windows.Forms.GroupBox
#End Region
End Class
