Partial Class CadastroClienteNFe
#Region "Windows Form Designer generated code "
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
    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.
    'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CadastroClienteNFe))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnPesquisa = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grpbDados = New System.Windows.Forms.GroupBox
        Me.cboUnidadeFederacao = New System.Windows.Forms.ComboBox
        Me.txt_orgao_emissor = New System.Windows.Forms.TextBox
        Me.txtInscricaoEstadual = New System.Windows.Forms.TextBox
        Me.txt_telefone = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txt_identidade = New System.Windows.Forms.TextBox
        Me.txt_cidade = New System.Windows.Forms.TextBox
        Me.txt_bairro = New System.Windows.Forms.TextBox
        Me.txt_endereco = New System.Windows.Forms.TextBox
        Me.txt_codigo = New System.Windows.Forms.TextBox
        Me.txt_razao_social = New System.Windows.Forms.TextBox
        Me.msk_cpf = New AxMSMask.AxMaskEdBox
        Me.msk_cgc = New AxMSMask.AxMaskEdBox
        Me.msk_cep = New AxMSMask.AxMaskEdBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.frm_move = New System.Windows.Forms.GroupBox
        Me.tadDados = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cboCidade = New System.Windows.Forms.ComboBox
        Me.grpbDados.SuspendLayout()
        CType(Me.msk_cpf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_cgc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_cep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm_move.SuspendLayout()
        Me.tadDados.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(8, 352)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(53, 57)
        Me.btnNovo.TabIndex = 41
        Me.btnNovo.Text = "&Novo"
        Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
        '
        'btnAlterar
        '
        Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
        Me.btnAlterar.Location = New System.Drawing.Point(68, 352)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
        Me.btnAlterar.TabIndex = 42
        Me.btnAlterar.Text = "&Alterar"
        Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
        '
        'btnExcluir
        '
        Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
        Me.btnExcluir.Location = New System.Drawing.Point(128, 352)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 43
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
        '
        'btnPesquisa
        '
        Me.btnPesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
        Me.btnPesquisa.Location = New System.Drawing.Point(188, 352)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
        Me.btnPesquisa.TabIndex = 44
        Me.btnPesquisa.Text = "&Pesq."
        Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnPesquisa, "Pesquisa um registro específico.")
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(248, 352)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 45
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
        '
        'btnPrimeiro
        '
        Me.btnPrimeiro.BackColor = System.Drawing.SystemColors.Control
        Me.btnPrimeiro.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPrimeiro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrimeiro.Image = CType(resources.GetObject("btnPrimeiro.Image"), System.Drawing.Image)
        Me.btnPrimeiro.Location = New System.Drawing.Point(8, 16)
        Me.btnPrimeiro.Name = "btnPrimeiro"
        Me.btnPrimeiro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPrimeiro.Size = New System.Drawing.Size(25, 41)
        Me.btnPrimeiro.TabIndex = 47
        Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnPrimeiro, "Vai para o primeiro registro.")
        '
        'btnUltimo
        '
        Me.btnUltimo.BackColor = System.Drawing.SystemColors.Control
        Me.btnUltimo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnUltimo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUltimo.Image = CType(resources.GetObject("btnUltimo.Image"), System.Drawing.Image)
        Me.btnUltimo.Location = New System.Drawing.Point(112, 16)
        Me.btnUltimo.Name = "btnUltimo"
        Me.btnUltimo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUltimo.Size = New System.Drawing.Size(25, 41)
        Me.btnUltimo.TabIndex = 50
        Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnUltimo, "Vai para o último registro.")
        '
        'btnAnterior
        '
        Me.btnAnterior.BackColor = System.Drawing.SystemColors.Control
        Me.btnAnterior.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAnterior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAnterior.Image = CType(resources.GetObject("btnAnterior.Image"), System.Drawing.Image)
        Me.btnAnterior.Location = New System.Drawing.Point(40, 16)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAnterior.Size = New System.Drawing.Size(25, 41)
        Me.btnAnterior.TabIndex = 48
        Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAnterior, "Vai para o registro anterior.")
        '
        'btnProximo
        '
        Me.btnProximo.BackColor = System.Drawing.SystemColors.Control
        Me.btnProximo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnProximo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnProximo.Image = CType(resources.GetObject("btnProximo.Image"), System.Drawing.Image)
        Me.btnProximo.Location = New System.Drawing.Point(80, 16)
        Me.btnProximo.Name = "btnProximo"
        Me.btnProximo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnProximo.Size = New System.Drawing.Size(25, 41)
        Me.btnProximo.TabIndex = 49
        Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(467, 352)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 40
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(407, 352)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 39
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
        '
        'grpbDados
        '
        Me.grpbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbDados.BackColor = System.Drawing.SystemColors.Control
        Me.grpbDados.Controls.Add(Me.cboCidade)
        Me.grpbDados.Controls.Add(Me.cboUnidadeFederacao)
        Me.grpbDados.Controls.Add(Me.txt_orgao_emissor)
        Me.grpbDados.Controls.Add(Me.txtInscricaoEstadual)
        Me.grpbDados.Controls.Add(Me.txt_telefone)
        Me.grpbDados.Controls.Add(Me.Label7)
        Me.grpbDados.Controls.Add(Me.txtEmail)
        Me.grpbDados.Controls.Add(Me.txt_identidade)
        Me.grpbDados.Controls.Add(Me.txt_cidade)
        Me.grpbDados.Controls.Add(Me.txt_bairro)
        Me.grpbDados.Controls.Add(Me.txt_endereco)
        Me.grpbDados.Controls.Add(Me.txt_codigo)
        Me.grpbDados.Controls.Add(Me.txt_razao_social)
        Me.grpbDados.Controls.Add(Me.msk_cpf)
        Me.grpbDados.Controls.Add(Me.msk_cgc)
        Me.grpbDados.Controls.Add(Me.msk_cep)
        Me.grpbDados.Controls.Add(Me.Label14)
        Me.grpbDados.Controls.Add(Me.Label1)
        Me.grpbDados.Controls.Add(Me.Label13)
        Me.grpbDados.Controls.Add(Me.Label5)
        Me.grpbDados.Controls.Add(Me.Label12)
        Me.grpbDados.Controls.Add(Me.Label11)
        Me.grpbDados.Controls.Add(Me.Label10)
        Me.grpbDados.Controls.Add(Me.Label9)
        Me.grpbDados.Controls.Add(Me.Label8)
        Me.grpbDados.Controls.Add(Me.Label6)
        Me.grpbDados.Controls.Add(Me._Label3_2)
        Me.grpbDados.Controls.Add(Me.Label4)
        Me.grpbDados.Controls.Add(Me.Label2)
        Me.grpbDados.Enabled = False
        Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbDados.Location = New System.Drawing.Point(4, 0)
        Me.grpbDados.Name = "grpbDados"
        Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbDados.Size = New System.Drawing.Size(505, 308)
        Me.grpbDados.TabIndex = 0
        Me.grpbDados.TabStop = False
        '
        'cboUnidadeFederacao
        '
        Me.cboUnidadeFederacao.BackColor = System.Drawing.SystemColors.Window
        Me.cboUnidadeFederacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUnidadeFederacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnidadeFederacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUnidadeFederacao.Location = New System.Drawing.Point(116, 112)
        Me.cboUnidadeFederacao.Name = "cboUnidadeFederacao"
        Me.cboUnidadeFederacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUnidadeFederacao.Size = New System.Drawing.Size(216, 21)
        Me.cboUnidadeFederacao.TabIndex = 10
        '
        'txt_orgao_emissor
        '
        Me.txt_orgao_emissor.AcceptsReturn = True
        Me.txt_orgao_emissor.AutoSize = False
        Me.txt_orgao_emissor.BackColor = System.Drawing.SystemColors.Window
        Me.txt_orgao_emissor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_orgao_emissor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_orgao_emissor.Location = New System.Drawing.Point(388, 206)
        Me.txt_orgao_emissor.MaxLength = 10
        Me.txt_orgao_emissor.Name = "txt_orgao_emissor"
        Me.txt_orgao_emissor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_orgao_emissor.Size = New System.Drawing.Size(81, 19)
        Me.txt_orgao_emissor.TabIndex = 41
        Me.txt_orgao_emissor.Text = ""
        '
        'txtInscricaoEstadual
        '
        Me.txtInscricaoEstadual.AcceptsReturn = True
        Me.txtInscricaoEstadual.AutoSize = False
        Me.txtInscricaoEstadual.BackColor = System.Drawing.SystemColors.Window
        Me.txtInscricaoEstadual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInscricaoEstadual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInscricaoEstadual.Location = New System.Drawing.Point(388, 230)
        Me.txtInscricaoEstadual.MaxLength = 14
        Me.txtInscricaoEstadual.Name = "txtInscricaoEstadual"
        Me.txtInscricaoEstadual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInscricaoEstadual.Size = New System.Drawing.Size(109, 19)
        Me.txtInscricaoEstadual.TabIndex = 40
        Me.txtInscricaoEstadual.Text = ""
        '
        'txt_telefone
        '
        Me.txt_telefone.AcceptsReturn = True
        Me.txt_telefone.AutoSize = False
        Me.txt_telefone.BackColor = System.Drawing.SystemColors.Window
        Me.txt_telefone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_telefone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_telefone.Location = New System.Drawing.Point(116, 256)
        Me.txt_telefone.MaxLength = 15
        Me.txt_telefone.Name = "txt_telefone"
        Me.txt_telefone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_telefone.Size = New System.Drawing.Size(97, 19)
        Me.txt_telefone.TabIndex = 39
        Me.txt_telefone.Text = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 256)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(105, 17)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Telefone "
        '
        'txtEmail
        '
        Me.txtEmail.AcceptsReturn = True
        Me.txtEmail.AutoSize = False
        Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail.Location = New System.Drawing.Point(116, 280)
        Me.txtEmail.MaxLength = 40
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail.Size = New System.Drawing.Size(329, 19)
        Me.txtEmail.TabIndex = 37
        Me.txtEmail.Text = ""
        '
        'txt_identidade
        '
        Me.txt_identidade.AcceptsReturn = True
        Me.txt_identidade.AutoSize = False
        Me.txt_identidade.BackColor = System.Drawing.SystemColors.Window
        Me.txt_identidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_identidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_identidade.Location = New System.Drawing.Point(116, 206)
        Me.txt_identidade.MaxLength = 14
        Me.txt_identidade.Name = "txt_identidade"
        Me.txt_identidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_identidade.Size = New System.Drawing.Size(109, 19)
        Me.txt_identidade.TabIndex = 21
        Me.txt_identidade.Text = ""
        '
        'txt_cidade
        '
        Me.txt_cidade.AcceptsReturn = True
        Me.txt_cidade.AutoSize = False
        Me.txt_cidade.BackColor = System.Drawing.SystemColors.Window
        Me.txt_cidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_cidade.Enabled = False
        Me.txt_cidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_cidade.Location = New System.Drawing.Point(204, 164)
        Me.txt_cidade.MaxLength = 30
        Me.txt_cidade.Name = "txt_cidade"
        Me.txt_cidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_cidade.Size = New System.Drawing.Size(284, 19)
        Me.txt_cidade.TabIndex = 15
        Me.txt_cidade.Text = ""
        Me.txt_cidade.Visible = False
        '
        'txt_bairro
        '
        Me.txt_bairro.AcceptsReturn = True
        Me.txt_bairro.AutoSize = False
        Me.txt_bairro.BackColor = System.Drawing.SystemColors.Window
        Me.txt_bairro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_bairro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_bairro.Location = New System.Drawing.Point(116, 88)
        Me.txt_bairro.MaxLength = 30
        Me.txt_bairro.Name = "txt_bairro"
        Me.txt_bairro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_bairro.Size = New System.Drawing.Size(253, 19)
        Me.txt_bairro.TabIndex = 8
        Me.txt_bairro.Text = ""
        '
        'txt_endereco
        '
        Me.txt_endereco.AcceptsReturn = True
        Me.txt_endereco.AutoSize = False
        Me.txt_endereco.BackColor = System.Drawing.SystemColors.Window
        Me.txt_endereco.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_endereco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_endereco.Location = New System.Drawing.Point(116, 64)
        Me.txt_endereco.MaxLength = 40
        Me.txt_endereco.Name = "txt_endereco"
        Me.txt_endereco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_endereco.Size = New System.Drawing.Size(329, 19)
        Me.txt_endereco.TabIndex = 6
        Me.txt_endereco.Text = ""
        '
        'txt_codigo
        '
        Me.txt_codigo.AcceptsReturn = True
        Me.txt_codigo.AutoSize = False
        Me.txt_codigo.BackColor = System.Drawing.SystemColors.Window
        Me.txt_codigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_codigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_codigo.Location = New System.Drawing.Point(116, 16)
        Me.txt_codigo.MaxLength = 6
        Me.txt_codigo.Name = "txt_codigo"
        Me.txt_codigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_codigo.Size = New System.Drawing.Size(44, 19)
        Me.txt_codigo.TabIndex = 2
        Me.txt_codigo.Text = ""
        '
        'txt_razao_social
        '
        Me.txt_razao_social.AcceptsReturn = True
        Me.txt_razao_social.AutoSize = False
        Me.txt_razao_social.BackColor = System.Drawing.SystemColors.Window
        Me.txt_razao_social.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_razao_social.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_razao_social.Location = New System.Drawing.Point(116, 40)
        Me.txt_razao_social.MaxLength = 40
        Me.txt_razao_social.Name = "txt_razao_social"
        Me.txt_razao_social.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_razao_social.Size = New System.Drawing.Size(329, 19)
        Me.txt_razao_social.TabIndex = 4
        Me.txt_razao_social.Text = ""
        '
        'msk_cpf
        '
        Me.msk_cpf.ContainingControl = Me
        Me.msk_cpf.Location = New System.Drawing.Point(116, 182)
        Me.msk_cpf.Name = "msk_cpf"
        Me.msk_cpf.OcxState = CType(resources.GetObject("msk_cpf.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_cpf.Size = New System.Drawing.Size(93, 20)
        Me.msk_cpf.TabIndex = 18
        '
        'msk_cgc
        '
        Me.msk_cgc.ContainingControl = Me
        Me.msk_cgc.Location = New System.Drawing.Point(116, 230)
        Me.msk_cgc.Name = "msk_cgc"
        Me.msk_cgc.OcxState = CType(resources.GetObject("msk_cgc.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_cgc.Size = New System.Drawing.Size(109, 20)
        Me.msk_cgc.TabIndex = 25
        '
        'msk_cep
        '
        Me.msk_cep.ContainingControl = Me
        Me.msk_cep.Location = New System.Drawing.Point(116, 160)
        Me.msk_cep.Name = "msk_cep"
        Me.msk_cep.OcxState = CType(resources.GetObject("msk_cep.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_cep.Size = New System.Drawing.Size(77, 20)
        Me.msk_cep.TabIndex = 14
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(12, 280)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(105, 17)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "Email"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(272, 206)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(108, 21)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Órgão Emissor"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(272, 234)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(105, 17)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Inscrição estadual"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 234)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(105, 17)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "C.N.P.J."
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 206)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(105, 21)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Identidade"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 182)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(105, 21)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "C.P.F."
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 136)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(105, 17)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Cidade"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(105, 17)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Bairro"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(105, 17)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Endereço"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(105, 17)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Estado"
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_2.Location = New System.Drawing.Point(8, 16)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(105, 21)
        Me._Label3_2.TabIndex = 1
        Me._Label3_2.Text = "Código do cliente"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(105, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Razão social"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 21)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "C.E.P."
        '
        'frm_move
        '
        Me.frm_move.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_move.BackColor = System.Drawing.SystemColors.Control
        Me.frm_move.Controls.Add(Me.btnPrimeiro)
        Me.frm_move.Controls.Add(Me.btnUltimo)
        Me.frm_move.Controls.Add(Me.btnAnterior)
        Me.frm_move.Controls.Add(Me.btnProximo)
        Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_move.Location = New System.Drawing.Point(375, 344)
        Me.frm_move.Name = "frm_move"
        Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_move.Size = New System.Drawing.Size(145, 65)
        Me.frm_move.TabIndex = 46
        Me.frm_move.TabStop = False
        '
        'tadDados
        '
        Me.tadDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tadDados.Controls.Add(Me.TabPage1)
        Me.tadDados.Location = New System.Drawing.Point(4, 4)
        Me.tadDados.Name = "tadDados"
        Me.tadDados.SelectedIndex = 0
        Me.tadDados.Size = New System.Drawing.Size(520, 340)
        Me.tadDados.TabIndex = 47
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpbDados)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(512, 314)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Dados do Cliente"
        '
        'cboCidade
        '
        Me.cboCidade.BackColor = System.Drawing.SystemColors.Window
        Me.cboCidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCidade.Location = New System.Drawing.Point(116, 136)
        Me.cboCidade.Name = "cboCidade"
        Me.cboCidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCidade.Size = New System.Drawing.Size(332, 21)
        Me.cboCidade.TabIndex = 12
        '
        'CadastroClienteNFe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(528, 414)
        Me.Controls.Add(Me.tadDados)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.frm_move)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(21, 93)
        Me.Name = "CadastroClienteNFe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro de Clientes (NFe)"
        Me.grpbDados.ResumeLayout(False)
        CType(Me.msk_cpf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_cgc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_cep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm_move.ResumeLayout(False)
        Me.tadDados.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents txt_identidade As System.Windows.Forms.TextBox
    Public WithEvents txt_cidade As System.Windows.Forms.TextBox
    Public WithEvents txt_bairro As System.Windows.Forms.TextBox
    Public WithEvents txt_endereco As System.Windows.Forms.TextBox
    Public WithEvents txt_codigo As System.Windows.Forms.TextBox
    Public WithEvents txt_razao_social As System.Windows.Forms.TextBox
    Public WithEvents msk_cpf As AxMSMask.AxMaskEdBox
    Public WithEvents msk_cgc As AxMSMask.AxMaskEdBox
    Public WithEvents msk_cep As AxMSMask.AxMaskEdBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents frm_move As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents grpbDados As System.Windows.Forms.GroupBox
    Friend WithEvents tadDados As System.Windows.Forms.TabControl
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents txt_telefone As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtInscricaoEstadual As System.Windows.Forms.TextBox
    Public WithEvents txt_orgao_emissor As System.Windows.Forms.TextBox
    Public WithEvents cboUnidadeFederacao As System.Windows.Forms.ComboBox
    Public WithEvents cboCidade As System.Windows.Forms.ComboBox
End Class
