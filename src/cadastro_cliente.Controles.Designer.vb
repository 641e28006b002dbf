Partial Class cadastro_cliente
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_cliente))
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
        Me.cboCidade = New System.Windows.Forms.ComboBox
        Me.chbDescontoEspecial = New System.Windows.Forms.CheckBox
        Me.cboUnidadeFederacao = New System.Windows.Forms.ComboBox
        Me.chbImprimeDadosECF = New System.Windows.Forms.CheckBox
        Me.chbGeraNotaAbastecimento = New System.Windows.Forms.CheckBox
        Me.txtInscricaoEstadual = New System.Windows.Forms.TextBox
        Me.txtFormaPagamento = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.chk_imprime_duplicata = New System.Windows.Forms.CheckBox
        Me.chk_inativo = New System.Windows.Forms.CheckBox
        Me.txt_orgao_emissor = New System.Windows.Forms.TextBox
        Me.cbo_empresa = New System.Windows.Forms.ComboBox
        Me.cbo_convenio = New System.Windows.Forms.ComboBox
        Me.txt_identidade = New System.Windows.Forms.TextBox
        Me.txt_cidade = New System.Windows.Forms.TextBox
        Me.txt_bairro = New System.Windows.Forms.TextBox
        Me.txt_endereco = New System.Windows.Forms.TextBox
        Me.cbo_vencimento = New System.Windows.Forms.ComboBox
        Me.txt_codigo = New System.Windows.Forms.TextBox
        Me.txt_razao_social = New System.Windows.Forms.TextBox
        Me.msk_cpf = New AxMSMask.AxMaskEdBox
        Me.msk_cgc = New AxMSMask.AxMaskEdBox
        Me.msk_cep = New AxMSMask.AxMaskEdBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me._Label3_3 = New System.Windows.Forms.Label
        Me._Label3_0 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.frm_move = New System.Windows.Forms.GroupBox
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.tadDados = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grpbCredito = New System.Windows.Forms.GroupBox
        Me.txtDiasAtrazo = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cboCondicao = New System.Windows.Forms.ComboBox
        Me.cboAprovado = New System.Windows.Forms.ComboBox
        Me.txtLimiteCredito = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtPrazo = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.grpbComplementar = New System.Windows.Forms.GroupBox
        Me.txtCelular = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtTelefone2 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txt_telefone = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboGrupoCliente = New System.Windows.Forms.ComboBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtNomeMae = New System.Windows.Forms.TextBox
        Me.txtConjuge = New System.Windows.Forms.TextBox
        Me.mskCpfConjuge = New AxMSMask.AxMaskEdBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.btnExporta = New System.Windows.Forms.Button
        Me.grpbDados.SuspendLayout()
        CType(Me.msk_cpf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_cgc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_cep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm_move.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tadDados.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpbCredito.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.grpbComplementar.SuspendLayout()
        CType(Me.mskCpfConjuge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(8, 467)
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
        Me.btnAlterar.Location = New System.Drawing.Point(68, 467)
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
        Me.btnExcluir.Location = New System.Drawing.Point(128, 467)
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
        Me.btnPesquisa.Location = New System.Drawing.Point(188, 467)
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
        Me.btnSair.Location = New System.Drawing.Point(248, 467)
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
        Me.btnCancelar.Location = New System.Drawing.Point(415, 467)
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
        Me.btnOk.Location = New System.Drawing.Point(355, 467)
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
        Me.grpbDados.Controls.Add(Me.chbDescontoEspecial)
        Me.grpbDados.Controls.Add(Me.cboUnidadeFederacao)
        Me.grpbDados.Controls.Add(Me.chbImprimeDadosECF)
        Me.grpbDados.Controls.Add(Me.chbGeraNotaAbastecimento)
        Me.grpbDados.Controls.Add(Me.txtInscricaoEstadual)
        Me.grpbDados.Controls.Add(Me.txtFormaPagamento)
        Me.grpbDados.Controls.Add(Me.txtEmail)
        Me.grpbDados.Controls.Add(Me.chk_imprime_duplicata)
        Me.grpbDados.Controls.Add(Me.chk_inativo)
        Me.grpbDados.Controls.Add(Me.txt_orgao_emissor)
        Me.grpbDados.Controls.Add(Me.cbo_empresa)
        Me.grpbDados.Controls.Add(Me.cbo_convenio)
        Me.grpbDados.Controls.Add(Me.txt_identidade)
        Me.grpbDados.Controls.Add(Me.txt_cidade)
        Me.grpbDados.Controls.Add(Me.txt_bairro)
        Me.grpbDados.Controls.Add(Me.txt_endereco)
        Me.grpbDados.Controls.Add(Me.cbo_vencimento)
        Me.grpbDados.Controls.Add(Me.txt_codigo)
        Me.grpbDados.Controls.Add(Me.txt_razao_social)
        Me.grpbDados.Controls.Add(Me.msk_cpf)
        Me.grpbDados.Controls.Add(Me.msk_cgc)
        Me.grpbDados.Controls.Add(Me.msk_cep)
        Me.grpbDados.Controls.Add(Me.Label15)
        Me.grpbDados.Controls.Add(Me.Label14)
        Me.grpbDados.Controls.Add(Me.Label1)
        Me.grpbDados.Controls.Add(Me._Label3_3)
        Me.grpbDados.Controls.Add(Me._Label3_0)
        Me.grpbDados.Controls.Add(Me.Label13)
        Me.grpbDados.Controls.Add(Me.Label5)
        Me.grpbDados.Controls.Add(Me.Label12)
        Me.grpbDados.Controls.Add(Me.Label11)
        Me.grpbDados.Controls.Add(Me.Label10)
        Me.grpbDados.Controls.Add(Me.Label9)
        Me.grpbDados.Controls.Add(Me.Label8)
        Me.grpbDados.Controls.Add(Me.Label6)
        Me.grpbDados.Controls.Add(Me._Label3_2)
        Me.grpbDados.Controls.Add(Me._Label3_1)
        Me.grpbDados.Controls.Add(Me.Label4)
        Me.grpbDados.Controls.Add(Me.Label2)
        Me.grpbDados.Enabled = False
        Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbDados.Location = New System.Drawing.Point(4, 0)
        Me.grpbDados.Name = "grpbDados"
        Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbDados.Size = New System.Drawing.Size(453, 425)
        Me.grpbDados.TabIndex = 0
        Me.grpbDados.TabStop = False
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
        'chbDescontoEspecial
        '
        Me.chbDescontoEspecial.BackColor = System.Drawing.SystemColors.Control
        Me.chbDescontoEspecial.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbDescontoEspecial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbDescontoEspecial.Location = New System.Drawing.Point(272, 188)
        Me.chbDescontoEspecial.Name = "chbDescontoEspecial"
        Me.chbDescontoEspecial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbDescontoEspecial.Size = New System.Drawing.Size(172, 17)
        Me.chbDescontoEspecial.TabIndex = 18
        Me.chbDescontoEspecial.Text = "Desconto Especial"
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
        'chbImprimeDadosECF
        '
        Me.chbImprimeDadosECF.BackColor = System.Drawing.SystemColors.Control
        Me.chbImprimeDadosECF.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbImprimeDadosECF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbImprimeDadosECF.Location = New System.Drawing.Point(8, 188)
        Me.chbImprimeDadosECF.Name = "chbImprimeDadosECF"
        Me.chbImprimeDadosECF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbImprimeDadosECF.Size = New System.Drawing.Size(172, 17)
        Me.chbImprimeDadosECF.TabIndex = 17
        Me.chbImprimeDadosECF.Text = "Imprime Dados no ECF"
        '
        'chbGeraNotaAbastecimento
        '
        Me.chbGeraNotaAbastecimento.BackColor = System.Drawing.SystemColors.Control
        Me.chbGeraNotaAbastecimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbGeraNotaAbastecimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbGeraNotaAbastecimento.Location = New System.Drawing.Point(272, 208)
        Me.chbGeraNotaAbastecimento.Name = "chbGeraNotaAbastecimento"
        Me.chbGeraNotaAbastecimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbGeraNotaAbastecimento.Size = New System.Drawing.Size(172, 17)
        Me.chbGeraNotaAbastecimento.TabIndex = 19
        Me.chbGeraNotaAbastecimento.Text = "Gera Nota de Abastecimento"
        '
        'txtInscricaoEstadual
        '
        Me.txtInscricaoEstadual.AcceptsReturn = True
        Me.txtInscricaoEstadual.AutoSize = False
        Me.txtInscricaoEstadual.BackColor = System.Drawing.SystemColors.Window
        Me.txtInscricaoEstadual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInscricaoEstadual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInscricaoEstadual.Location = New System.Drawing.Point(116, 280)
        Me.txtInscricaoEstadual.MaxLength = 14
        Me.txtInscricaoEstadual.Name = "txtInscricaoEstadual"
        Me.txtInscricaoEstadual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInscricaoEstadual.Size = New System.Drawing.Size(109, 19)
        Me.txtInscricaoEstadual.TabIndex = 28
        Me.txtInscricaoEstadual.Text = ""
        '
        'txtFormaPagamento
        '
        Me.txtFormaPagamento.AcceptsReturn = True
        Me.txtFormaPagamento.AutoSize = False
        Me.txtFormaPagamento.BackColor = System.Drawing.SystemColors.Window
        Me.txtFormaPagamento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFormaPagamento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFormaPagamento.Location = New System.Drawing.Point(116, 400)
        Me.txtFormaPagamento.MaxLength = 40
        Me.txtFormaPagamento.Name = "txtFormaPagamento"
        Me.txtFormaPagamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormaPagamento.Size = New System.Drawing.Size(329, 19)
        Me.txtFormaPagamento.TabIndex = 39
        Me.txtFormaPagamento.Text = ""
        '
        'txtEmail
        '
        Me.txtEmail.AcceptsReturn = True
        Me.txtEmail.AutoSize = False
        Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail.Location = New System.Drawing.Point(116, 376)
        Me.txtEmail.MaxLength = 40
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail.Size = New System.Drawing.Size(329, 19)
        Me.txtEmail.TabIndex = 37
        Me.txtEmail.Text = ""
        '
        'chk_imprime_duplicata
        '
        Me.chk_imprime_duplicata.BackColor = System.Drawing.SystemColors.Control
        Me.chk_imprime_duplicata.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_imprime_duplicata.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_imprime_duplicata.Location = New System.Drawing.Point(348, 256)
        Me.chk_imprime_duplicata.Name = "chk_imprime_duplicata"
        Me.chk_imprime_duplicata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_imprime_duplicata.Size = New System.Drawing.Size(96, 17)
        Me.chk_imprime_duplicata.TabIndex = 26
        Me.chk_imprime_duplicata.Text = "Imp. Duplicata"
        '
        'chk_inativo
        '
        Me.chk_inativo.BackColor = System.Drawing.SystemColors.Control
        Me.chk_inativo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_inativo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_inativo.Location = New System.Drawing.Point(348, 280)
        Me.chk_inativo.Name = "chk_inativo"
        Me.chk_inativo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_inativo.Size = New System.Drawing.Size(96, 17)
        Me.chk_inativo.TabIndex = 29
        Me.chk_inativo.Text = "Cliente Inativo"
        '
        'txt_orgao_emissor
        '
        Me.txt_orgao_emissor.AcceptsReturn = True
        Me.txt_orgao_emissor.AutoSize = False
        Me.txt_orgao_emissor.BackColor = System.Drawing.SystemColors.Window
        Me.txt_orgao_emissor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_orgao_emissor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_orgao_emissor.Location = New System.Drawing.Point(364, 232)
        Me.txt_orgao_emissor.MaxLength = 10
        Me.txt_orgao_emissor.Name = "txt_orgao_emissor"
        Me.txt_orgao_emissor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_orgao_emissor.Size = New System.Drawing.Size(81, 19)
        Me.txt_orgao_emissor.TabIndex = 23
        Me.txt_orgao_emissor.Text = ""
        '
        'cbo_empresa
        '
        Me.cbo_empresa.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_empresa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_empresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_empresa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_empresa.Location = New System.Drawing.Point(116, 352)
        Me.cbo_empresa.Name = "cbo_empresa"
        Me.cbo_empresa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_empresa.Size = New System.Drawing.Size(329, 21)
        Me.cbo_empresa.TabIndex = 35
        '
        'cbo_convenio
        '
        Me.cbo_convenio.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_convenio.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_convenio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_convenio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_convenio.Location = New System.Drawing.Point(116, 328)
        Me.cbo_convenio.Name = "cbo_convenio"
        Me.cbo_convenio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_convenio.Size = New System.Drawing.Size(329, 21)
        Me.cbo_convenio.TabIndex = 33
        '
        'txt_identidade
        '
        Me.txt_identidade.AcceptsReturn = True
        Me.txt_identidade.AutoSize = False
        Me.txt_identidade.BackColor = System.Drawing.SystemColors.Window
        Me.txt_identidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_identidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_identidade.Location = New System.Drawing.Point(116, 232)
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
        Me.txt_cidade.Location = New System.Drawing.Point(200, 164)
        Me.txt_cidade.MaxLength = 30
        Me.txt_cidade.Name = "txt_cidade"
        Me.txt_cidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_cidade.Size = New System.Drawing.Size(244, 19)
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
        'cbo_vencimento
        '
        Me.cbo_vencimento.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_vencimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_vencimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_vencimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_vencimento.Location = New System.Drawing.Point(116, 304)
        Me.cbo_vencimento.Name = "cbo_vencimento"
        Me.cbo_vencimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_vencimento.Size = New System.Drawing.Size(329, 21)
        Me.cbo_vencimento.TabIndex = 31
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
        Me.msk_cpf.Location = New System.Drawing.Point(116, 208)
        Me.msk_cpf.Name = "msk_cpf"
        Me.msk_cpf.OcxState = CType(resources.GetObject("msk_cpf.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_cpf.Size = New System.Drawing.Size(93, 20)
        Me.msk_cpf.TabIndex = 18
        '
        'msk_cgc
        '
        Me.msk_cgc.ContainingControl = Me
        Me.msk_cgc.Location = New System.Drawing.Point(116, 256)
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
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(8, 400)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(105, 17)
        Me.Label15.TabIndex = 38
        Me.Label15.Text = "Forma pagamento"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 376)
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
        Me.Label1.Location = New System.Drawing.Point(272, 232)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(88, 21)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Órgão Emissor"
        '
        '_Label3_3
        '
        Me._Label3_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_3, CType(3, Short))
        Me._Label3_3.Location = New System.Drawing.Point(8, 352)
        Me._Label3_3.Name = "_Label3_3"
        Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_3.Size = New System.Drawing.Size(105, 17)
        Me._Label3_3.TabIndex = 34
        Me._Label3_3.Text = "Empresa"
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(8, 328)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(105, 17)
        Me._Label3_0.TabIndex = 32
        Me._Label3_0.Text = "Convênio"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 280)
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
        Me.Label5.Location = New System.Drawing.Point(8, 258)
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
        Me.Label12.Location = New System.Drawing.Point(8, 232)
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
        Me.Label11.Location = New System.Drawing.Point(8, 208)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(105, 21)
        Me.Label11.TabIndex = 18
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
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(8, 16)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(105, 21)
        Me._Label3_2.TabIndex = 1
        Me._Label3_2.Text = "Código do cliente"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(8, 304)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(105, 17)
        Me._Label3_1.TabIndex = 30
        Me._Label3_1.Text = "Tipo de vencimento"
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
        Me.frm_move.Location = New System.Drawing.Point(323, 459)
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
        Me.tadDados.Controls.Add(Me.TabPage2)
        Me.tadDados.Controls.Add(Me.TabPage3)
        Me.tadDados.Location = New System.Drawing.Point(4, 4)
        Me.tadDados.Name = "tadDados"
        Me.tadDados.SelectedIndex = 0
        Me.tadDados.Size = New System.Drawing.Size(468, 455)
        Me.tadDados.TabIndex = 47
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpbDados)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(460, 429)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Dados do Cliente"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grpbCredito)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(460, 429)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Crédito do Cliente"
        '
        'grpbCredito
        '
        Me.grpbCredito.Controls.Add(Me.txtDiasAtrazo)
        Me.grpbCredito.Controls.Add(Me.Label17)
        Me.grpbCredito.Controls.Add(Me.cboCondicao)
        Me.grpbCredito.Controls.Add(Me.cboAprovado)
        Me.grpbCredito.Controls.Add(Me.txtLimiteCredito)
        Me.grpbCredito.Controls.Add(Me.Label20)
        Me.grpbCredito.Controls.Add(Me.txtPrazo)
        Me.grpbCredito.Controls.Add(Me.Label19)
        Me.grpbCredito.Controls.Add(Me.Label18)
        Me.grpbCredito.Controls.Add(Me.Label16)
        Me.grpbCredito.Enabled = False
        Me.grpbCredito.Location = New System.Drawing.Point(4, 0)
        Me.grpbCredito.Name = "grpbCredito"
        Me.grpbCredito.Size = New System.Drawing.Size(453, 425)
        Me.grpbCredito.TabIndex = 0
        Me.grpbCredito.TabStop = False
        '
        'txtDiasAtrazo
        '
        Me.txtDiasAtrazo.AcceptsReturn = True
        Me.txtDiasAtrazo.AutoSize = False
        Me.txtDiasAtrazo.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiasAtrazo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiasAtrazo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiasAtrazo.Location = New System.Drawing.Point(164, 112)
        Me.txtDiasAtrazo.MaxLength = 2
        Me.txtDiasAtrazo.Name = "txtDiasAtrazo"
        Me.txtDiasAtrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiasAtrazo.Size = New System.Drawing.Size(24, 19)
        Me.txtDiasAtrazo.TabIndex = 41
        Me.txtDiasAtrazo.Text = ""
        Me.txtDiasAtrazo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 112)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(152, 17)
        Me.Label17.TabIndex = 40
        Me.Label17.Text = "Tolerância em dias de atrazo"
        '
        'cboCondicao
        '
        Me.cboCondicao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCondicao.Location = New System.Drawing.Point(164, 64)
        Me.cboCondicao.Name = "cboCondicao"
        Me.cboCondicao.Size = New System.Drawing.Size(172, 21)
        Me.cboCondicao.TabIndex = 37
        '
        'cboAprovado
        '
        Me.cboAprovado.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAprovado.Location = New System.Drawing.Point(164, 40)
        Me.cboAprovado.Name = "cboAprovado"
        Me.cboAprovado.Size = New System.Drawing.Size(64, 21)
        Me.cboAprovado.TabIndex = 35
        '
        'txtLimiteCredito
        '
        Me.txtLimiteCredito.AcceptsReturn = True
        Me.txtLimiteCredito.AutoSize = False
        Me.txtLimiteCredito.BackColor = System.Drawing.SystemColors.Window
        Me.txtLimiteCredito.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLimiteCredito.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLimiteCredito.Location = New System.Drawing.Point(164, 16)
        Me.txtLimiteCredito.MaxLength = 10
        Me.txtLimiteCredito.Name = "txtLimiteCredito"
        Me.txtLimiteCredito.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLimiteCredito.Size = New System.Drawing.Size(73, 19)
        Me.txtLimiteCredito.TabIndex = 33
        Me.txtLimiteCredito.Text = ""
        Me.txtLimiteCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(152, 17)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "Limite de Crédito"
        '
        'txtPrazo
        '
        Me.txtPrazo.AcceptsReturn = True
        Me.txtPrazo.AutoSize = False
        Me.txtPrazo.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrazo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrazo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrazo.Location = New System.Drawing.Point(164, 88)
        Me.txtPrazo.MaxLength = 2
        Me.txtPrazo.Name = "txtPrazo"
        Me.txtPrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrazo.Size = New System.Drawing.Size(24, 19)
        Me.txtPrazo.TabIndex = 39
        Me.txtPrazo.Text = ""
        Me.txtPrazo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 88)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(152, 17)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "Prazo"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(152, 17)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "Crédito Aprovado"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 64)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(152, 17)
        Me.Label16.TabIndex = 36
        Me.Label16.Text = "Condição"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.grpbComplementar)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(460, 429)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dados Complementar"
        '
        'grpbComplementar
        '
        Me.grpbComplementar.Controls.Add(Me.txtCelular)
        Me.grpbComplementar.Controls.Add(Me.Label27)
        Me.grpbComplementar.Controls.Add(Me.txtFax)
        Me.grpbComplementar.Controls.Add(Me.Label26)
        Me.grpbComplementar.Controls.Add(Me.txtTelefone2)
        Me.grpbComplementar.Controls.Add(Me.Label25)
        Me.grpbComplementar.Controls.Add(Me.txt_telefone)
        Me.grpbComplementar.Controls.Add(Me.Label7)
        Me.grpbComplementar.Controls.Add(Me.cboGrupoCliente)
        Me.grpbComplementar.Controls.Add(Me.Label24)
        Me.grpbComplementar.Controls.Add(Me.txtNomeMae)
        Me.grpbComplementar.Controls.Add(Me.txtConjuge)
        Me.grpbComplementar.Controls.Add(Me.mskCpfConjuge)
        Me.grpbComplementar.Controls.Add(Me.Label21)
        Me.grpbComplementar.Controls.Add(Me.Label22)
        Me.grpbComplementar.Controls.Add(Me.Label23)
        Me.grpbComplementar.Location = New System.Drawing.Point(4, 0)
        Me.grpbComplementar.Name = "grpbComplementar"
        Me.grpbComplementar.Size = New System.Drawing.Size(453, 425)
        Me.grpbComplementar.TabIndex = 0
        Me.grpbComplementar.TabStop = False
        '
        'txtCelular
        '
        Me.txtCelular.AcceptsReturn = True
        Me.txtCelular.AutoSize = False
        Me.txtCelular.BackColor = System.Drawing.SystemColors.Window
        Me.txtCelular.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCelular.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCelular.Location = New System.Drawing.Point(348, 140)
        Me.txtCelular.MaxLength = 15
        Me.txtCelular.Name = "txtCelular"
        Me.txtCelular.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCelular.Size = New System.Drawing.Size(97, 19)
        Me.txtCelular.TabIndex = 16
        Me.txtCelular.Text = ""
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(272, 140)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(72, 17)
        Me.Label27.TabIndex = 15
        Me.Label27.Text = "Celular"
        '
        'txtFax
        '
        Me.txtFax.AcceptsReturn = True
        Me.txtFax.AutoSize = False
        Me.txtFax.BackColor = System.Drawing.SystemColors.Window
        Me.txtFax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFax.Location = New System.Drawing.Point(116, 140)
        Me.txtFax.MaxLength = 15
        Me.txtFax.Name = "txtFax"
        Me.txtFax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFax.Size = New System.Drawing.Size(97, 19)
        Me.txtFax.TabIndex = 14
        Me.txtFax.Text = ""
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 140)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(105, 17)
        Me.Label26.TabIndex = 13
        Me.Label26.Text = "Fax"
        '
        'txtTelefone2
        '
        Me.txtTelefone2.AcceptsReturn = True
        Me.txtTelefone2.AutoSize = False
        Me.txtTelefone2.BackColor = System.Drawing.SystemColors.Window
        Me.txtTelefone2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTelefone2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTelefone2.Location = New System.Drawing.Point(348, 116)
        Me.txtTelefone2.MaxLength = 15
        Me.txtTelefone2.Name = "txtTelefone2"
        Me.txtTelefone2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTelefone2.Size = New System.Drawing.Size(97, 19)
        Me.txtTelefone2.TabIndex = 12
        Me.txtTelefone2.Text = ""
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(272, 116)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(72, 17)
        Me.Label25.TabIndex = 11
        Me.Label25.Text = "Telefone 2"
        '
        'txt_telefone
        '
        Me.txt_telefone.AcceptsReturn = True
        Me.txt_telefone.AutoSize = False
        Me.txt_telefone.BackColor = System.Drawing.SystemColors.Window
        Me.txt_telefone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_telefone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_telefone.Location = New System.Drawing.Point(116, 116)
        Me.txt_telefone.MaxLength = 15
        Me.txt_telefone.Name = "txt_telefone"
        Me.txt_telefone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_telefone.Size = New System.Drawing.Size(97, 19)
        Me.txt_telefone.TabIndex = 10
        Me.txt_telefone.Text = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 116)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(105, 17)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Telefone "
        '
        'cboGrupoCliente
        '
        Me.cboGrupoCliente.BackColor = System.Drawing.SystemColors.Window
        Me.cboGrupoCliente.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGrupoCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGrupoCliente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGrupoCliente.Location = New System.Drawing.Point(116, 88)
        Me.cboGrupoCliente.Name = "cboGrupoCliente"
        Me.cboGrupoCliente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGrupoCliente.Size = New System.Drawing.Size(329, 21)
        Me.cboGrupoCliente.TabIndex = 8
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(8, 88)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(105, 17)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "Grupo do Cliente"
        '
        'txtNomeMae
        '
        Me.txtNomeMae.AcceptsReturn = True
        Me.txtNomeMae.AutoSize = False
        Me.txtNomeMae.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeMae.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeMae.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeMae.Location = New System.Drawing.Point(116, 64)
        Me.txtNomeMae.MaxLength = 40
        Me.txtNomeMae.Name = "txtNomeMae"
        Me.txtNomeMae.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeMae.Size = New System.Drawing.Size(329, 19)
        Me.txtNomeMae.TabIndex = 6
        Me.txtNomeMae.Text = ""
        '
        'txtConjuge
        '
        Me.txtConjuge.AcceptsReturn = True
        Me.txtConjuge.AutoSize = False
        Me.txtConjuge.BackColor = System.Drawing.SystemColors.Window
        Me.txtConjuge.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtConjuge.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtConjuge.Location = New System.Drawing.Point(116, 16)
        Me.txtConjuge.MaxLength = 40
        Me.txtConjuge.Name = "txtConjuge"
        Me.txtConjuge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtConjuge.Size = New System.Drawing.Size(329, 19)
        Me.txtConjuge.TabIndex = 2
        Me.txtConjuge.Text = ""
        '
        'mskCpfConjuge
        '
        Me.mskCpfConjuge.ContainingControl = Me
        Me.mskCpfConjuge.Location = New System.Drawing.Point(116, 40)
        Me.mskCpfConjuge.Name = "mskCpfConjuge"
        Me.mskCpfConjuge.OcxState = CType(resources.GetObject("mskCpfConjuge.OcxState"), System.Windows.Forms.AxHost.State)
        Me.mskCpfConjuge.Size = New System.Drawing.Size(93, 20)
        Me.mskCpfConjuge.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 40)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(105, 17)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "C.P.F. Cônjuge"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 64)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(105, 17)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "Nome da Mãe"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(8, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(105, 17)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "Nome Cônjuge"
        '
        'btnExporta
        '
        Me.btnExporta.Location = New System.Drawing.Point(304, 472)
        Me.btnExporta.Name = "btnExporta"
        Me.btnExporta.Size = New System.Drawing.Size(16, 48)
        Me.btnExporta.TabIndex = 48
        Me.btnExporta.Text = "Exporta"
        '
        'cadastro_cliente
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(476, 530)
        Me.Controls.Add(Me.btnExporta)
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
        Me.Name = "cadastro_cliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro de Clientes"
        Me.grpbDados.ResumeLayout(False)
        CType(Me.msk_cpf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_cgc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_cep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm_move.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tadDados.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.grpbCredito.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.grpbComplementar.ResumeLayout(False)
        CType(Me.mskCpfConjuge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
