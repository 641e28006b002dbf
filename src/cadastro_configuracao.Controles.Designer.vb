Partial Friend Class cadastro_configuracao
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_configuracao))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd_sair = New System.Windows.Forms.Button
        Me.cmd_cancelar = New System.Windows.Forms.Button
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.tab_dados = New System.Windows.Forms.TabControl
        Me._tab_dados_TabPage0 = New System.Windows.Forms.TabPage
        Me._frm_dados_0 = New System.Windows.Forms.GroupBox
        Me.txtUltimaDuplicata = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.chbRelacaoNotaNoCaixa = New System.Windows.Forms.CheckBox
        Me.chbIdentificaFuncionarioCadaCupom = New System.Windows.Forms.CheckBox
        Me.chbInverteEncerrantePlanilha = New System.Windows.Forms.CheckBox
        Me.chbAlteraPrecoProdutoVenda = New System.Windows.Forms.CheckBox
        Me.chkAutomacaoBomba = New System.Windows.Forms.CheckBox
        Me.chk_ecf_resumido = New System.Windows.Forms.CheckBox
        Me.txt_quantidade_ilha = New System.Windows.Forms.TextBox
        Me.chk_leitora_cheque = New System.Windows.Forms.CheckBox
        Me.txt_mensagem_cobranca = New System.Windows.Forms.TextBox
        Me.cbo_formulario = New System.Windows.Forms.ComboBox
        Me.chk_unifica_caixa = New System.Windows.Forms.CheckBox
        Me.msk_custo_duplicata = New System.Windows.Forms.TextBox
        Me.txtQuantidadeBico = New System.Windows.Forms.TextBox
        Me.txt_quantidade_periodo = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me._tab_dados_TabPage1 = New System.Windows.Forms.TabPage
        Me._frm_dados_1 = New System.Windows.Forms.GroupBox
        Me.rbtnFolhaAvulsa = New System.Windows.Forms.RadioButton
        Me.rbtnFormularioContinuo = New System.Windows.Forms.RadioButton
        Me.Line6 = New System.Windows.Forms.Label
        Me.Line7 = New System.Windows.Forms.Label
        Me.Line15 = New System.Windows.Forms.Label
        Me.Line1 = New System.Windows.Forms.Label
        Me.txt_margem_esquerda = New System.Windows.Forms.TextBox
        Me.txt_margem_superior = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Line20 = New System.Windows.Forms.Label
        Me.lbl_ano = New System.Windows.Forms.Label
        Me.lbl_mes = New System.Windows.Forms.Label
        Me.lbl_dia = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lbl_cidade = New System.Windows.Forms.Label
        Me.Line19 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lbl_favorecido = New System.Windows.Forms.Label
        Me.Line18 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lbl_valor = New System.Windows.Forms.Label
        Me.lbl_extenso_2 = New System.Windows.Forms.Label
        Me.Line17 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lbl_extenso_1 = New System.Windows.Forms.Label
        Me.Line16 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Line14 = New System.Windows.Forms.Label
        Me.Line13 = New System.Windows.Forms.Label
        Me.Line12 = New System.Windows.Forms.Label
        Me.Line11 = New System.Windows.Forms.Label
        Me.Line10 = New System.Windows.Forms.Label
        Me.Line9 = New System.Windows.Forms.Label
        Me.Line8 = New System.Windows.Forms.Label
        Me.Line5 = New System.Windows.Forms.Label
        Me.Line4 = New System.Windows.Forms.Label
        Me.Line3 = New System.Windows.Forms.Label
        Me.Line2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._tab_dados_TabPage2 = New System.Windows.Forms.TabPage
        Me.frm_fechamento_caixa = New System.Windows.Forms.GroupBox
        Me.txtNomeclaturaCaixa = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.chbAlteracaoCaixaPeloResponsavel = New System.Windows.Forms.CheckBox
        Me.chk_reducao_z = New System.Windows.Forms.CheckBox
        Me.chk_programacao_antiga = New System.Windows.Forms.CheckBox
        Me.msk_hora_fechamento_1 = New AxMSMask.AxMaskEdBox
        Me.msk_hora_fechamento_2 = New AxMSMask.AxMaskEdBox
        Me.msk_hora_fechamento_3 = New AxMSMask.AxMaskEdBox
        Me.msk_hora_fechamento_4 = New AxMSMask.AxMaskEdBox
        Me.msk_hora_fechamento_5 = New AxMSMask.AxMaskEdBox
        Me.msk_hora_fechamento_6 = New AxMSMask.AxMaskEdBox
        Me.msk_hora_fechamento_7 = New AxMSMask.AxMaskEdBox
        Me.msk_hora_fechamento_8 = New AxMSMask.AxMaskEdBox
        Me.lbl_hora_fechamento_8 = New System.Windows.Forms.Label
        Me.lbl_hora_fechamento_7 = New System.Windows.Forms.Label
        Me.lbl_hora_fechamento_6 = New System.Windows.Forms.Label
        Me.lbl_hora_fechamento_5 = New System.Windows.Forms.Label
        Me.lbl_hora_fechamento_4 = New System.Windows.Forms.Label
        Me.lbl_hora_fechamento_3 = New System.Windows.Forms.Label
        Me.lbl_hora_fechamento_2 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.lbl_hora_fechamento_1 = New System.Windows.Forms.Label
        Me.chbECFBaixaEstoque = New System.Windows.Forms.CheckBox
        Me.chbAlteraPrecoMovimentoBomba = New System.Windows.Forms.CheckBox
        Me.chbAlteraAberturaBomba = New System.Windows.Forms.CheckBox
        Me.tab_dados_tef_outros = New System.Windows.Forms.TabPage
        Me.grbTefOutros = New System.Windows.Forms.GroupBox
        Me.chkBloqueiaVendaSubEstoque = New System.Windows.Forms.CheckBox
        Me.chkBloqueiaVendaEstoque = New System.Windows.Forms.CheckBox
        Me.chkMovBombaCaixa = New System.Windows.Forms.CheckBox
        Me.chkCriaNotaAbastecimento = New System.Windows.Forms.CheckBox
        Me.txtCodigoFornecedorVale = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtCodigoFornecedorFaltaCaixa = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.chkLegislacaoISS = New System.Windows.Forms.CheckBox
        Me.txtCodigoPgTcsEcf = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txt_vias_tef = New System.Windows.Forms.TextBox
        Me.txt_solicitacao_tef = New System.Windows.Forms.TextBox
        Me.chk_tef = New System.Windows.Forms.CheckBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.frm_dados = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.tab_dados.SuspendLayout()
        Me._tab_dados_TabPage0.SuspendLayout()
        Me._frm_dados_0.SuspendLayout()
        Me._tab_dados_TabPage1.SuspendLayout()
        Me._frm_dados_1.SuspendLayout()
        Me._tab_dados_TabPage2.SuspendLayout()
        Me.frm_fechamento_caixa.SuspendLayout()
        CType(Me.msk_hora_fechamento_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_hora_fechamento_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_hora_fechamento_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_hora_fechamento_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_hora_fechamento_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_hora_fechamento_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_hora_fechamento_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_hora_fechamento_8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_dados_tef_outros.SuspendLayout()
        Me.grbTefOutros.SuspendLayout()
        CType(Me.frm_dados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_sair
        '
        Me.cmd_sair.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Image)
        Me.cmd_sair.Location = New System.Drawing.Point(400, 377)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
        Me.cmd_sair.TabIndex = 63
        Me.cmd_sair.Text = "&Sair"
        Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Image)
        Me.cmd_cancelar.Location = New System.Drawing.Point(252, 377)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_cancelar.TabIndex = 62
        Me.cmd_cancelar.Text = "&Cancelar"
        Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Image)
        Me.cmd_ok.Location = New System.Drawing.Point(104, 377)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
        Me.cmd_ok.TabIndex = 61
        Me.cmd_ok.Text = "&Ok"
        Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
        '
        'tab_dados
        '
        Me.tab_dados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tab_dados.Controls.Add(Me._tab_dados_TabPage0)
        Me.tab_dados.Controls.Add(Me._tab_dados_TabPage1)
        Me.tab_dados.Controls.Add(Me._tab_dados_TabPage2)
        Me.tab_dados.Controls.Add(Me.tab_dados_tef_outros)
        Me.tab_dados.ItemSize = New System.Drawing.Size(42, 18)
        Me.tab_dados.Location = New System.Drawing.Point(8, 4)
        Me.tab_dados.Name = "tab_dados"
        Me.tab_dados.SelectedIndex = 0
        Me.tab_dados.Size = New System.Drawing.Size(541, 366)
        Me.tab_dados.TabIndex = 0
        '
        '_tab_dados_TabPage0
        '
        Me._tab_dados_TabPage0.Controls.Add(Me._frm_dados_0)
        Me._tab_dados_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._tab_dados_TabPage0.Name = "_tab_dados_TabPage0"
        Me._tab_dados_TabPage0.Size = New System.Drawing.Size(533, 340)
        Me._tab_dados_TabPage0.TabIndex = 0
        Me._tab_dados_TabPage0.Text = "Bombas/Diversos"
        '
        '_frm_dados_0
        '
        Me._frm_dados_0.BackColor = System.Drawing.SystemColors.Control
        Me._frm_dados_0.Controls.Add(Me.txtUltimaDuplicata)
        Me._frm_dados_0.Controls.Add(Me.Label40)
        Me._frm_dados_0.Controls.Add(Me.chbRelacaoNotaNoCaixa)
        Me._frm_dados_0.Controls.Add(Me.chbIdentificaFuncionarioCadaCupom)
        Me._frm_dados_0.Controls.Add(Me.chbInverteEncerrantePlanilha)
        Me._frm_dados_0.Controls.Add(Me.chbAlteraPrecoProdutoVenda)
        Me._frm_dados_0.Controls.Add(Me.chkAutomacaoBomba)
        Me._frm_dados_0.Controls.Add(Me.chk_ecf_resumido)
        Me._frm_dados_0.Controls.Add(Me.txt_quantidade_ilha)
        Me._frm_dados_0.Controls.Add(Me.chk_leitora_cheque)
        Me._frm_dados_0.Controls.Add(Me.txt_mensagem_cobranca)
        Me._frm_dados_0.Controls.Add(Me.cbo_formulario)
        Me._frm_dados_0.Controls.Add(Me.chk_unifica_caixa)
        Me._frm_dados_0.Controls.Add(Me.msk_custo_duplicata)
        Me._frm_dados_0.Controls.Add(Me.txtQuantidadeBico)
        Me._frm_dados_0.Controls.Add(Me.txt_quantidade_periodo)
        Me._frm_dados_0.Controls.Add(Me.Label25)
        Me._frm_dados_0.Controls.Add(Me.Label23)
        Me._frm_dados_0.Controls.Add(Me.Label22)
        Me._frm_dados_0.Controls.Add(Me.Label4)
        Me._frm_dados_0.Controls.Add(Me.Label3)
        Me._frm_dados_0.Controls.Add(Me.Label2)
        Me._frm_dados_0.Controls.Add(Me.Label1)
        Me._frm_dados_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_dados.SetIndex(Me._frm_dados_0, CType(0, Short))
        Me._frm_dados_0.Location = New System.Drawing.Point(4, 4)
        Me._frm_dados_0.Name = "_frm_dados_0"
        Me._frm_dados_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frm_dados_0.Size = New System.Drawing.Size(525, 332)
        Me._frm_dados_0.TabIndex = 1
        Me._frm_dados_0.TabStop = False
        '
        'txtUltimaDuplicata
        '
        Me.txtUltimaDuplicata.AcceptsReturn = True
        Me.txtUltimaDuplicata.AutoSize = False
        Me.txtUltimaDuplicata.BackColor = System.Drawing.SystemColors.Window
        Me.txtUltimaDuplicata.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUltimaDuplicata.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUltimaDuplicata.Location = New System.Drawing.Point(444, 92)
        Me.txtUltimaDuplicata.MaxLength = 10
        Me.txtUltimaDuplicata.Name = "txtUltimaDuplicata"
        Me.txtUltimaDuplicata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUltimaDuplicata.Size = New System.Drawing.Size(73, 20)
        Me.txtUltimaDuplicata.TabIndex = 70
        Me.txtUltimaDuplicata.Text = ""
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.SystemColors.Control
        Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(308, 92)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(133, 20)
        Me.Label40.TabIndex = 69
        Me.Label40.Text = "Numero Ultima &Duplicata"
        '
        'chbRelacaoNotaNoCaixa
        '
        Me.chbRelacaoNotaNoCaixa.BackColor = System.Drawing.SystemColors.Control
        Me.chbRelacaoNotaNoCaixa.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbRelacaoNotaNoCaixa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbRelacaoNotaNoCaixa.Location = New System.Drawing.Point(8, 284)
        Me.chbRelacaoNotaNoCaixa.Name = "chbRelacaoNotaNoCaixa"
        Me.chbRelacaoNotaNoCaixa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbRelacaoNotaNoCaixa.Size = New System.Drawing.Size(336, 20)
        Me.chbRelacaoNotaNoCaixa.TabIndex = 68
        Me.chbRelacaoNotaNoCaixa.Text = "Sai relação de notas de abastecimento no rel. caixa de pista"
        '
        'chbIdentificaFuncionarioCadaCupom
        '
        Me.chbIdentificaFuncionarioCadaCupom.BackColor = System.Drawing.SystemColors.Control
        Me.chbIdentificaFuncionarioCadaCupom.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbIdentificaFuncionarioCadaCupom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbIdentificaFuncionarioCadaCupom.Location = New System.Drawing.Point(8, 260)
        Me.chbIdentificaFuncionarioCadaCupom.Name = "chbIdentificaFuncionarioCadaCupom"
        Me.chbIdentificaFuncionarioCadaCupom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbIdentificaFuncionarioCadaCupom.Size = New System.Drawing.Size(336, 20)
        Me.chbIdentificaFuncionarioCadaCupom.TabIndex = 67
        Me.chbIdentificaFuncionarioCadaCupom.Text = "Exige a identificação de funcionário a cada cupom fiscal"
        '
        'chbInverteEncerrantePlanilha
        '
        Me.chbInverteEncerrantePlanilha.BackColor = System.Drawing.SystemColors.Control
        Me.chbInverteEncerrantePlanilha.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbInverteEncerrantePlanilha.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbInverteEncerrantePlanilha.Location = New System.Drawing.Point(8, 236)
        Me.chbInverteEncerrantePlanilha.Name = "chbInverteEncerrantePlanilha"
        Me.chbInverteEncerrantePlanilha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbInverteEncerrantePlanilha.Size = New System.Drawing.Size(336, 20)
        Me.chbInverteEncerrantePlanilha.TabIndex = 66
        Me.chbInverteEncerrantePlanilha.Text = "Inverte encerrante com abertura na planilha de caixa"
        '
        'chbAlteraPrecoProdutoVenda
        '
        Me.chbAlteraPrecoProdutoVenda.BackColor = System.Drawing.SystemColors.Control
        Me.chbAlteraPrecoProdutoVenda.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbAlteraPrecoProdutoVenda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbAlteraPrecoProdutoVenda.Location = New System.Drawing.Point(8, 212)
        Me.chbAlteraPrecoProdutoVenda.Name = "chbAlteraPrecoProdutoVenda"
        Me.chbAlteraPrecoProdutoVenda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbAlteraPrecoProdutoVenda.Size = New System.Drawing.Size(408, 20)
        Me.chbAlteraPrecoProdutoVenda.TabIndex = 65
        Me.chbAlteraPrecoProdutoVenda.Text = "Altera preço de produto automaticamente através das vendas internas"
        '
        'chkAutomacaoBomba
        '
        Me.chkAutomacaoBomba.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutomacaoBomba.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutomacaoBomba.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutomacaoBomba.Location = New System.Drawing.Point(312, 68)
        Me.chkAutomacaoBomba.Name = "chkAutomacaoBomba"
        Me.chkAutomacaoBomba.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutomacaoBomba.Size = New System.Drawing.Size(204, 20)
        Me.chkAutomacaoBomba.TabIndex = 10
        Me.chkAutomacaoBomba.Text = "Automação de Bombas"
        '
        'chk_ecf_resumido
        '
        Me.chk_ecf_resumido.BackColor = System.Drawing.SystemColors.Control
        Me.chk_ecf_resumido.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ecf_resumido.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ecf_resumido.Location = New System.Drawing.Point(8, 114)
        Me.chk_ecf_resumido.Name = "chk_ecf_resumido"
        Me.chk_ecf_resumido.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_ecf_resumido.Size = New System.Drawing.Size(204, 20)
        Me.chk_ecf_resumido.TabIndex = 64
        Me.chk_ecf_resumido.Text = "Totalizador de ECF resumido"
        '
        'txt_quantidade_ilha
        '
        Me.txt_quantidade_ilha.AcceptsReturn = True
        Me.txt_quantidade_ilha.AutoSize = False
        Me.txt_quantidade_ilha.BackColor = System.Drawing.SystemColors.Window
        Me.txt_quantidade_ilha.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_quantidade_ilha.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_quantidade_ilha.Location = New System.Drawing.Point(140, 64)
        Me.txt_quantidade_ilha.MaxLength = 1
        Me.txt_quantidade_ilha.Name = "txt_quantidade_ilha"
        Me.txt_quantidade_ilha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_quantidade_ilha.Size = New System.Drawing.Size(21, 20)
        Me.txt_quantidade_ilha.TabIndex = 19
        Me.txt_quantidade_ilha.Text = ""
        '
        'chk_leitora_cheque
        '
        Me.chk_leitora_cheque.BackColor = System.Drawing.SystemColors.Control
        Me.chk_leitora_cheque.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_leitora_cheque.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_leitora_cheque.Location = New System.Drawing.Point(312, 140)
        Me.chk_leitora_cheque.Name = "chk_leitora_cheque"
        Me.chk_leitora_cheque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_leitora_cheque.Size = New System.Drawing.Size(132, 20)
        Me.chk_leitora_cheque.TabIndex = 15
        Me.chk_leitora_cheque.Text = "Leitora de Cheques"
        '
        'txt_mensagem_cobranca
        '
        Me.txt_mensagem_cobranca.AcceptsReturn = True
        Me.txt_mensagem_cobranca.AutoSize = False
        Me.txt_mensagem_cobranca.BackColor = System.Drawing.SystemColors.Window
        Me.txt_mensagem_cobranca.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_mensagem_cobranca.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_mensagem_cobranca.Location = New System.Drawing.Point(140, 164)
        Me.txt_mensagem_cobranca.MaxLength = 100
        Me.txt_mensagem_cobranca.Multiline = True
        Me.txt_mensagem_cobranca.Name = "txt_mensagem_cobranca"
        Me.txt_mensagem_cobranca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_mensagem_cobranca.Size = New System.Drawing.Size(377, 43)
        Me.txt_mensagem_cobranca.TabIndex = 17
        Me.txt_mensagem_cobranca.Text = ""
        '
        'cbo_formulario
        '
        Me.cbo_formulario.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_formulario.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_formulario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_formulario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_formulario.Location = New System.Drawing.Point(140, 16)
        Me.cbo_formulario.Name = "cbo_formulario"
        Me.cbo_formulario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_formulario.Size = New System.Drawing.Size(301, 21)
        Me.cbo_formulario.TabIndex = 3
        '
        'chk_unifica_caixa
        '
        Me.chk_unifica_caixa.BackColor = System.Drawing.SystemColors.Control
        Me.chk_unifica_caixa.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_unifica_caixa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_unifica_caixa.Location = New System.Drawing.Point(140, 140)
        Me.chk_unifica_caixa.Name = "chk_unifica_caixa"
        Me.chk_unifica_caixa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_unifica_caixa.Size = New System.Drawing.Size(17, 20)
        Me.chk_unifica_caixa.TabIndex = 14
        '
        'msk_custo_duplicata
        '
        Me.msk_custo_duplicata.AcceptsReturn = True
        Me.msk_custo_duplicata.AutoSize = False
        Me.msk_custo_duplicata.BackColor = System.Drawing.SystemColors.Window
        Me.msk_custo_duplicata.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.msk_custo_duplicata.ForeColor = System.Drawing.SystemColors.WindowText
        Me.msk_custo_duplicata.Location = New System.Drawing.Point(140, 90)
        Me.msk_custo_duplicata.MaxLength = 10
        Me.msk_custo_duplicata.Name = "msk_custo_duplicata"
        Me.msk_custo_duplicata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.msk_custo_duplicata.Size = New System.Drawing.Size(73, 20)
        Me.msk_custo_duplicata.TabIndex = 12
        Me.msk_custo_duplicata.Text = ""
        '
        'txtQuantidadeBico
        '
        Me.txtQuantidadeBico.AcceptsReturn = True
        Me.txtQuantidadeBico.AutoSize = False
        Me.txtQuantidadeBico.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuantidadeBico.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuantidadeBico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQuantidadeBico.Location = New System.Drawing.Point(448, 44)
        Me.txtQuantidadeBico.MaxLength = 2
        Me.txtQuantidadeBico.Name = "txtQuantidadeBico"
        Me.txtQuantidadeBico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuantidadeBico.Size = New System.Drawing.Size(21, 20)
        Me.txtQuantidadeBico.TabIndex = 7
        Me.txtQuantidadeBico.Text = ""
        '
        'txt_quantidade_periodo
        '
        Me.txt_quantidade_periodo.AcceptsReturn = True
        Me.txt_quantidade_periodo.AutoSize = False
        Me.txt_quantidade_periodo.BackColor = System.Drawing.SystemColors.Window
        Me.txt_quantidade_periodo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_quantidade_periodo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_quantidade_periodo.Location = New System.Drawing.Point(140, 40)
        Me.txt_quantidade_periodo.MaxLength = 1
        Me.txt_quantidade_periodo.Name = "txt_quantidade_periodo"
        Me.txt_quantidade_periodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_quantidade_periodo.Size = New System.Drawing.Size(21, 20)
        Me.txt_quantidade_periodo.TabIndex = 5
        Me.txt_quantidade_periodo.Text = ""
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(4, 64)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(133, 20)
        Me.Label25.TabIndex = 18
        Me.Label25.Text = "Quantidade de &Ilhas"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(4, 164)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(133, 20)
        Me.Label23.TabIndex = 16
        Me.Label23.Text = "&Mensagem Cobrança"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(4, 140)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(133, 20)
        Me.Label22.TabIndex = 13
        Me.Label22.Text = "&Unifica os Caixas"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(4, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(133, 20)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Custo por &duplicata"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(312, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(133, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Quantidade de &bicos"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(133, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "&Quantidade de períodos"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(133, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "&Tipo de Formulário"
        '
        '_tab_dados_TabPage1
        '
        Me._tab_dados_TabPage1.Controls.Add(Me._frm_dados_1)
        Me._tab_dados_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._tab_dados_TabPage1.Name = "_tab_dados_TabPage1"
        Me._tab_dados_TabPage1.Size = New System.Drawing.Size(533, 340)
        Me._tab_dados_TabPage1.TabIndex = 1
        Me._tab_dados_TabPage1.Text = "Cheque"
        '
        '_frm_dados_1
        '
        Me._frm_dados_1.BackColor = System.Drawing.SystemColors.Control
        Me._frm_dados_1.Controls.Add(Me.rbtnFolhaAvulsa)
        Me._frm_dados_1.Controls.Add(Me.rbtnFormularioContinuo)
        Me._frm_dados_1.Controls.Add(Me.Line6)
        Me._frm_dados_1.Controls.Add(Me.Line7)
        Me._frm_dados_1.Controls.Add(Me.Line15)
        Me._frm_dados_1.Controls.Add(Me.Line1)
        Me._frm_dados_1.Controls.Add(Me.txt_margem_esquerda)
        Me._frm_dados_1.Controls.Add(Me.txt_margem_superior)
        Me._frm_dados_1.Controls.Add(Me.Label37)
        Me._frm_dados_1.Controls.Add(Me.Label36)
        Me._frm_dados_1.Controls.Add(Me.Label35)
        Me._frm_dados_1.Controls.Add(Me.Label34)
        Me._frm_dados_1.Controls.Add(Me.Line20)
        Me._frm_dados_1.Controls.Add(Me.lbl_ano)
        Me._frm_dados_1.Controls.Add(Me.lbl_mes)
        Me._frm_dados_1.Controls.Add(Me.lbl_dia)
        Me._frm_dados_1.Controls.Add(Me.Label30)
        Me._frm_dados_1.Controls.Add(Me.Label29)
        Me._frm_dados_1.Controls.Add(Me.Label28)
        Me._frm_dados_1.Controls.Add(Me.lbl_cidade)
        Me._frm_dados_1.Controls.Add(Me.Line19)
        Me._frm_dados_1.Controls.Add(Me.Label26)
        Me._frm_dados_1.Controls.Add(Me.lbl_favorecido)
        Me._frm_dados_1.Controls.Add(Me.Line18)
        Me._frm_dados_1.Controls.Add(Me.Label24)
        Me._frm_dados_1.Controls.Add(Me.lbl_valor)
        Me._frm_dados_1.Controls.Add(Me.lbl_extenso_2)
        Me._frm_dados_1.Controls.Add(Me.Line17)
        Me._frm_dados_1.Controls.Add(Me.Label21)
        Me._frm_dados_1.Controls.Add(Me.Label20)
        Me._frm_dados_1.Controls.Add(Me.lbl_extenso_1)
        Me._frm_dados_1.Controls.Add(Me.Line16)
        Me._frm_dados_1.Controls.Add(Me.Label18)
        Me._frm_dados_1.Controls.Add(Me.Label17)
        Me._frm_dados_1.Controls.Add(Me.Label16)
        Me._frm_dados_1.Controls.Add(Me.Label15)
        Me._frm_dados_1.Controls.Add(Me.Label8)
        Me._frm_dados_1.Controls.Add(Me.Label7)
        Me._frm_dados_1.Controls.Add(Me.Label5)
        Me._frm_dados_1.Controls.Add(Me.Label14)
        Me._frm_dados_1.Controls.Add(Me.Label13)
        Me._frm_dados_1.Controls.Add(Me.Label12)
        Me._frm_dados_1.Controls.Add(Me.Label11)
        Me._frm_dados_1.Controls.Add(Me.Label10)
        Me._frm_dados_1.Controls.Add(Me.Label9)
        Me._frm_dados_1.Controls.Add(Me.Line14)
        Me._frm_dados_1.Controls.Add(Me.Line13)
        Me._frm_dados_1.Controls.Add(Me.Line12)
        Me._frm_dados_1.Controls.Add(Me.Line11)
        Me._frm_dados_1.Controls.Add(Me.Line10)
        Me._frm_dados_1.Controls.Add(Me.Line9)
        Me._frm_dados_1.Controls.Add(Me.Line8)
        Me._frm_dados_1.Controls.Add(Me.Line5)
        Me._frm_dados_1.Controls.Add(Me.Line4)
        Me._frm_dados_1.Controls.Add(Me.Line3)
        Me._frm_dados_1.Controls.Add(Me.Line2)
        Me._frm_dados_1.Controls.Add(Me.Label6)
        Me._frm_dados_1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.frm_dados.SetIndex(Me._frm_dados_1, CType(1, Short))
        Me._frm_dados_1.Location = New System.Drawing.Point(4, 4)
        Me._frm_dados_1.Name = "_frm_dados_1"
        Me._frm_dados_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frm_dados_1.Size = New System.Drawing.Size(526, 332)
        Me._frm_dados_1.TabIndex = 25
        Me._frm_dados_1.TabStop = False
        '
        'rbtnFolhaAvulsa
        '
        Me.rbtnFolhaAvulsa.Location = New System.Drawing.Point(324, 16)
        Me.rbtnFolhaAvulsa.Name = "rbtnFolhaAvulsa"
        Me.rbtnFolhaAvulsa.Size = New System.Drawing.Size(188, 16)
        Me.rbtnFolhaAvulsa.TabIndex = 82
        Me.rbtnFolhaAvulsa.Text = "Cheque em Folha Avulsa"
        '
        'rbtnFormularioContinuo
        '
        Me.rbtnFormularioContinuo.Location = New System.Drawing.Point(12, 16)
        Me.rbtnFormularioContinuo.Name = "rbtnFormularioContinuo"
        Me.rbtnFormularioContinuo.Size = New System.Drawing.Size(188, 16)
        Me.rbtnFormularioContinuo.TabIndex = 81
        Me.rbtnFormularioContinuo.Text = "Cheque em Formulário Contínuo"
        '
        'Line6
        '
        Me.Line6.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line6.Location = New System.Drawing.Point(12, 64)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(502, 1)
        Me.Line6.TabIndex = 75
        '
        'Line7
        '
        Me.Line7.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line7.Location = New System.Drawing.Point(68, 36)
        Me.Line7.Name = "Line7"
        Me.Line7.Size = New System.Drawing.Size(1, 29)
        Me.Line7.TabIndex = 74
        '
        'Line15
        '
        Me.Line15.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line15.Location = New System.Drawing.Point(264, 36)
        Me.Line15.Name = "Line15"
        Me.Line15.Size = New System.Drawing.Size(1, 29)
        Me.Line15.TabIndex = 66
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Location = New System.Drawing.Point(12, 36)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(502, 1)
        Me.Line1.TabIndex = 80
        '
        'txt_margem_esquerda
        '
        Me.txt_margem_esquerda.AcceptsReturn = True
        Me.txt_margem_esquerda.AutoSize = False
        Me.txt_margem_esquerda.BackColor = System.Drawing.SystemColors.Window
        Me.txt_margem_esquerda.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_margem_esquerda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_margem_esquerda.Location = New System.Drawing.Point(444, 256)
        Me.txt_margem_esquerda.MaxLength = 0
        Me.txt_margem_esquerda.Name = "txt_margem_esquerda"
        Me.txt_margem_esquerda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_margem_esquerda.Size = New System.Drawing.Size(73, 21)
        Me.txt_margem_esquerda.TabIndex = 29
        Me.txt_margem_esquerda.Text = ""
        '
        'txt_margem_superior
        '
        Me.txt_margem_superior.AcceptsReturn = True
        Me.txt_margem_superior.AutoSize = False
        Me.txt_margem_superior.BackColor = System.Drawing.SystemColors.Window
        Me.txt_margem_superior.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_margem_superior.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_margem_superior.Location = New System.Drawing.Point(120, 256)
        Me.txt_margem_superior.MaxLength = 0
        Me.txt_margem_superior.Name = "txt_margem_superior"
        Me.txt_margem_superior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_margem_superior.Size = New System.Drawing.Size(73, 21)
        Me.txt_margem_superior.TabIndex = 27
        Me.txt_margem_superior.Text = ""
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.SystemColors.Control
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(324, 256)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(116, 21)
        Me.Label37.TabIndex = 28
        Me.Label37.Text = "Margem à Esquerda"
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.SystemColors.Control
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(12, 256)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(105, 21)
        Me.Label36.TabIndex = 26
        Me.Label36.Text = "Margem Superior"
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(208, 188)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(281, 13)
        Me.Label35.TabIndex = 60
        Me.Label35.Text = "CGC 00.000.000/0001-00"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(208, 176)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(281, 13)
        Me.Label34.TabIndex = 59
        Me.Label34.Text = "XXXXX XXXXXXXX XXXXXXX XXXX"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Line20
        '
        Me.Line20.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line20.Location = New System.Drawing.Point(208, 176)
        Me.Line20.Name = "Line20"
        Me.Line20.Size = New System.Drawing.Size(281, 1)
        Me.Line20.TabIndex = 61
        '
        'lbl_ano
        '
        Me.lbl_ano.BackColor = System.Drawing.Color.Transparent
        Me.lbl_ano.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ano.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbl_ano.Location = New System.Drawing.Point(476, 144)
        Me.lbl_ano.Name = "lbl_ano"
        Me.lbl_ano.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ano.Size = New System.Drawing.Size(17, 13)
        Me.lbl_ano.TabIndex = 58
        Me.lbl_ano.Text = "00"
        '
        'lbl_mes
        '
        Me.lbl_mes.BackColor = System.Drawing.Color.Transparent
        Me.lbl_mes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_mes.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbl_mes.Location = New System.Drawing.Point(356, 144)
        Me.lbl_mes.Name = "lbl_mes"
        Me.lbl_mes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_mes.Size = New System.Drawing.Size(89, 13)
        Me.lbl_mes.TabIndex = 57
        Me.lbl_mes.Text = "XXXXXXXXXX"
        '
        'lbl_dia
        '
        Me.lbl_dia.BackColor = System.Drawing.Color.Transparent
        Me.lbl_dia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_dia.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbl_dia.Location = New System.Drawing.Point(324, 140)
        Me.lbl_dia.Name = "lbl_dia"
        Me.lbl_dia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_dia.Size = New System.Drawing.Size(17, 13)
        Me.lbl_dia.TabIndex = 56
        Me.lbl_dia.Text = "00"
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(448, 144)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(40, 13)
        Me.Label30.TabIndex = 55
        Me.Label30.Text = "de 19"
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(340, 140)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(17, 13)
        Me.Label29.TabIndex = 54
        Me.Label29.Text = "de"
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(308, 144)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(17, 13)
        Me.Label28.TabIndex = 53
        Me.Label28.Text = ", "
        '
        'lbl_cidade
        '
        Me.lbl_cidade.BackColor = System.Drawing.Color.Transparent
        Me.lbl_cidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_cidade.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbl_cidade.Location = New System.Drawing.Point(212, 140)
        Me.lbl_cidade.Name = "lbl_cidade"
        Me.lbl_cidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_cidade.Size = New System.Drawing.Size(89, 13)
        Me.lbl_cidade.TabIndex = 52
        Me.lbl_cidade.Text = "Cidade"
        Me.lbl_cidade.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Line19
        '
        Me.Line19.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line19.Location = New System.Drawing.Point(208, 156)
        Me.Line19.Name = "Line19"
        Me.Line19.Size = New System.Drawing.Size(281, 1)
        Me.Line19.TabIndex = 62
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(416, 120)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(77, 13)
        Me.Label26.TabIndex = 51
        Me.Label26.Text = "ou à sua ordem"
        '
        'lbl_favorecido
        '
        Me.lbl_favorecido.BackColor = System.Drawing.Color.Transparent
        Me.lbl_favorecido.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_favorecido.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbl_favorecido.Location = New System.Drawing.Point(40, 120)
        Me.lbl_favorecido.Name = "lbl_favorecido"
        Me.lbl_favorecido.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_favorecido.Size = New System.Drawing.Size(437, 13)
        Me.lbl_favorecido.TabIndex = 50
        Me.lbl_favorecido.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'Line18
        '
        Me.Line18.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line18.Location = New System.Drawing.Point(32, 136)
        Me.Line18.Name = "Line18"
        Me.Line18.Size = New System.Drawing.Size(459, 1)
        Me.Line18.TabIndex = 63
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(28, 120)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(25, 13)
        Me.Label24.TabIndex = 49
        Me.Label24.Text = "a"
        '
        'lbl_valor
        '
        Me.lbl_valor.BackColor = System.Drawing.Color.Transparent
        Me.lbl_valor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_valor.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbl_valor.Location = New System.Drawing.Point(396, 44)
        Me.lbl_valor.Name = "lbl_valor"
        Me.lbl_valor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_valor.Size = New System.Drawing.Size(85, 13)
        Me.lbl_valor.TabIndex = 48
        Me.lbl_valor.Text = "00.000.000,00"
        '
        'lbl_extenso_2
        '
        Me.lbl_extenso_2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_extenso_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_extenso_2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbl_extenso_2.Location = New System.Drawing.Point(32, 100)
        Me.lbl_extenso_2.Name = "lbl_extenso_2"
        Me.lbl_extenso_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_extenso_2.Size = New System.Drawing.Size(457, 13)
        Me.lbl_extenso_2.TabIndex = 47
        Me.lbl_extenso_2.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'Line17
        '
        Me.Line17.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line17.Location = New System.Drawing.Point(32, 112)
        Me.Line17.Name = "Line17"
        Me.Line17.Size = New System.Drawing.Size(456, 1)
        Me.Line17.TabIndex = 64
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(28, 76)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(36, 13)
        Me.Label21.TabIndex = 46
        Me.Label21.Text = "este "
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(28, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(56, 13)
        Me.Label20.TabIndex = 45
        Me.Label20.Text = "Pague por"
        '
        'lbl_extenso_1
        '
        Me.lbl_extenso_1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_extenso_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_extenso_1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lbl_extenso_1.Location = New System.Drawing.Point(80, 76)
        Me.lbl_extenso_1.Name = "lbl_extenso_1"
        Me.lbl_extenso_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_extenso_1.Size = New System.Drawing.Size(409, 13)
        Me.lbl_extenso_1.TabIndex = 44
        Me.lbl_extenso_1.Text = "XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX"
        '
        'Line16
        '
        Me.Line16.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line16.Location = New System.Drawing.Point(32, 92)
        Me.Line16.Name = "Line16"
        Me.Line16.Size = New System.Drawing.Size(456, 1)
        Me.Line16.TabIndex = 65
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(272, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(65, 13)
        Me.Label18.TabIndex = 43
        Me.Label18.Text = "XX-000000"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(184, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(53, 13)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "00000-0"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(348, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(13, 13)
        Me.Label16.TabIndex = 41
        Me.Label16.Text = "0"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(252, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(13, 13)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "0"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(156, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "0"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(112, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "0000"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(40, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "000"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(368, 36)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(20, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "R$"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(268, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(69, 13)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "N. do Cheque"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(176, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "N. da Conta"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(108, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(41, 13)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Agência"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(72, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(33, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Banco"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(36, 36)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Comp"
        '
        'Line14
        '
        Me.Line14.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line14.Location = New System.Drawing.Point(488, 36)
        Me.Line14.Name = "Line14"
        Me.Line14.Size = New System.Drawing.Size(1, 29)
        Me.Line14.TabIndex = 67
        '
        'Line13
        '
        Me.Line13.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line13.Location = New System.Drawing.Point(364, 36)
        Me.Line13.Name = "Line13"
        Me.Line13.Size = New System.Drawing.Size(1, 29)
        Me.Line13.TabIndex = 68
        '
        'Line12
        '
        Me.Line12.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line12.Location = New System.Drawing.Point(340, 36)
        Me.Line12.Name = "Line12"
        Me.Line12.Size = New System.Drawing.Size(1, 29)
        Me.Line12.TabIndex = 69
        '
        'Line11
        '
        Me.Line11.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line11.Location = New System.Drawing.Point(244, 36)
        Me.Line11.Name = "Line11"
        Me.Line11.Size = New System.Drawing.Size(1, 29)
        Me.Line11.TabIndex = 70
        '
        'Line10
        '
        Me.Line10.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line10.Location = New System.Drawing.Point(172, 36)
        Me.Line10.Name = "Line10"
        Me.Line10.Size = New System.Drawing.Size(1, 29)
        Me.Line10.TabIndex = 71
        '
        'Line9
        '
        Me.Line9.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line9.Location = New System.Drawing.Point(148, 36)
        Me.Line9.Name = "Line9"
        Me.Line9.Size = New System.Drawing.Size(1, 29)
        Me.Line9.TabIndex = 72
        '
        'Line8
        '
        Me.Line8.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line8.Location = New System.Drawing.Point(104, 36)
        Me.Line8.Name = "Line8"
        Me.Line8.Size = New System.Drawing.Size(1, 29)
        Me.Line8.TabIndex = 73
        '
        'Line5
        '
        Me.Line5.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line5.Location = New System.Drawing.Point(36, 36)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(1, 29)
        Me.Line5.TabIndex = 76
        '
        'Line4
        '
        Me.Line4.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line4.Location = New System.Drawing.Point(515, 36)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(1, 215)
        Me.Line4.TabIndex = 77
        '
        'Line3
        '
        Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line3.Location = New System.Drawing.Point(12, 251)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(502, 1)
        Me.Line3.TabIndex = 78
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Location = New System.Drawing.Point(12, 36)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1, 215)
        Me.Line2.TabIndex = 79
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(76, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "000"
        '
        '_tab_dados_TabPage2
        '
        Me._tab_dados_TabPage2.Controls.Add(Me.frm_fechamento_caixa)
        Me._tab_dados_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._tab_dados_TabPage2.Name = "_tab_dados_TabPage2"
        Me._tab_dados_TabPage2.Size = New System.Drawing.Size(533, 340)
        Me._tab_dados_TabPage2.TabIndex = 2
        Me._tab_dados_TabPage2.Text = "Fechamento de Caixa"
        '
        'frm_fechamento_caixa
        '
        Me.frm_fechamento_caixa.BackColor = System.Drawing.SystemColors.Control
        Me.frm_fechamento_caixa.Controls.Add(Me.txtNomeclaturaCaixa)
        Me.frm_fechamento_caixa.Controls.Add(Me.Label19)
        Me.frm_fechamento_caixa.Controls.Add(Me.chbAlteracaoCaixaPeloResponsavel)
        Me.frm_fechamento_caixa.Controls.Add(Me.chk_reducao_z)
        Me.frm_fechamento_caixa.Controls.Add(Me.chk_programacao_antiga)
        Me.frm_fechamento_caixa.Controls.Add(Me.msk_hora_fechamento_1)
        Me.frm_fechamento_caixa.Controls.Add(Me.msk_hora_fechamento_2)
        Me.frm_fechamento_caixa.Controls.Add(Me.msk_hora_fechamento_3)
        Me.frm_fechamento_caixa.Controls.Add(Me.msk_hora_fechamento_4)
        Me.frm_fechamento_caixa.Controls.Add(Me.msk_hora_fechamento_5)
        Me.frm_fechamento_caixa.Controls.Add(Me.msk_hora_fechamento_6)
        Me.frm_fechamento_caixa.Controls.Add(Me.msk_hora_fechamento_7)
        Me.frm_fechamento_caixa.Controls.Add(Me.msk_hora_fechamento_8)
        Me.frm_fechamento_caixa.Controls.Add(Me.lbl_hora_fechamento_8)
        Me.frm_fechamento_caixa.Controls.Add(Me.lbl_hora_fechamento_7)
        Me.frm_fechamento_caixa.Controls.Add(Me.lbl_hora_fechamento_6)
        Me.frm_fechamento_caixa.Controls.Add(Me.lbl_hora_fechamento_5)
        Me.frm_fechamento_caixa.Controls.Add(Me.lbl_hora_fechamento_4)
        Me.frm_fechamento_caixa.Controls.Add(Me.lbl_hora_fechamento_3)
        Me.frm_fechamento_caixa.Controls.Add(Me.lbl_hora_fechamento_2)
        Me.frm_fechamento_caixa.Controls.Add(Me.Label32)
        Me.frm_fechamento_caixa.Controls.Add(Me.lbl_hora_fechamento_1)
        Me.frm_fechamento_caixa.Controls.Add(Me.chbECFBaixaEstoque)
        Me.frm_fechamento_caixa.Controls.Add(Me.chbAlteraPrecoMovimentoBomba)
        Me.frm_fechamento_caixa.Controls.Add(Me.chbAlteraAberturaBomba)
        Me.frm_fechamento_caixa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_fechamento_caixa.Location = New System.Drawing.Point(4, 4)
        Me.frm_fechamento_caixa.Name = "frm_fechamento_caixa"
        Me.frm_fechamento_caixa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_fechamento_caixa.Size = New System.Drawing.Size(525, 332)
        Me.frm_fechamento_caixa.TabIndex = 65
        Me.frm_fechamento_caixa.TabStop = False
        '
        'txtNomeclaturaCaixa
        '
        Me.txtNomeclaturaCaixa.AcceptsReturn = True
        Me.txtNomeclaturaCaixa.AutoSize = False
        Me.txtNomeclaturaCaixa.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeclaturaCaixa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeclaturaCaixa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeclaturaCaixa.Location = New System.Drawing.Point(220, 256)
        Me.txtNomeclaturaCaixa.MaxLength = 10
        Me.txtNomeclaturaCaixa.Name = "txtNomeclaturaCaixa"
        Me.txtNomeclaturaCaixa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeclaturaCaixa.Size = New System.Drawing.Size(84, 20)
        Me.txtNomeclaturaCaixa.TabIndex = 88
        Me.txtNomeclaturaCaixa.Text = ""
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 256)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(208, 20)
        Me.Label19.TabIndex = 87
        Me.Label19.Text = "Nomeclatura do Caixa/Turno/Período "
        '
        'chbAlteracaoCaixaPeloResponsavel
        '
        Me.chbAlteracaoCaixaPeloResponsavel.BackColor = System.Drawing.SystemColors.Control
        Me.chbAlteracaoCaixaPeloResponsavel.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbAlteracaoCaixaPeloResponsavel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbAlteracaoCaixaPeloResponsavel.Location = New System.Drawing.Point(8, 208)
        Me.chbAlteracaoCaixaPeloResponsavel.Name = "chbAlteracaoCaixaPeloResponsavel"
        Me.chbAlteracaoCaixaPeloResponsavel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbAlteracaoCaixaPeloResponsavel.Size = New System.Drawing.Size(336, 20)
        Me.chbAlteracaoCaixaPeloResponsavel.TabIndex = 86
        Me.chbAlteracaoCaixaPeloResponsavel.Text = "Alteração no caixa somente pelo responsavel"
        '
        'chk_reducao_z
        '
        Me.chk_reducao_z.BackColor = System.Drawing.SystemColors.Control
        Me.chk_reducao_z.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_reducao_z.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_reducao_z.Location = New System.Drawing.Point(8, 232)
        Me.chk_reducao_z.Name = "chk_reducao_z"
        Me.chk_reducao_z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_reducao_z.Size = New System.Drawing.Size(336, 20)
        Me.chk_reducao_z.TabIndex = 85
        Me.chk_reducao_z.Text = "Imprimir Redução Z após último fechamento"
        '
        'chk_programacao_antiga
        '
        Me.chk_programacao_antiga.BackColor = System.Drawing.SystemColors.Control
        Me.chk_programacao_antiga.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_programacao_antiga.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_programacao_antiga.Location = New System.Drawing.Point(144, 16)
        Me.chk_programacao_antiga.Name = "chk_programacao_antiga"
        Me.chk_programacao_antiga.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_programacao_antiga.Size = New System.Drawing.Size(17, 20)
        Me.chk_programacao_antiga.TabIndex = 67
        '
        'msk_hora_fechamento_1
        '
        Me.msk_hora_fechamento_1.ContainingControl = Me
        Me.msk_hora_fechamento_1.Location = New System.Drawing.Point(144, 40)
        Me.msk_hora_fechamento_1.Name = "msk_hora_fechamento_1"
        Me.msk_hora_fechamento_1.OcxState = CType(resources.GetObject("msk_hora_fechamento_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_hora_fechamento_1.Size = New System.Drawing.Size(45, 20)
        Me.msk_hora_fechamento_1.TabIndex = 69
        '
        'msk_hora_fechamento_2
        '
        Me.msk_hora_fechamento_2.ContainingControl = Me
        Me.msk_hora_fechamento_2.Location = New System.Drawing.Point(440, 40)
        Me.msk_hora_fechamento_2.Name = "msk_hora_fechamento_2"
        Me.msk_hora_fechamento_2.OcxState = CType(resources.GetObject("msk_hora_fechamento_2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_hora_fechamento_2.Size = New System.Drawing.Size(45, 20)
        Me.msk_hora_fechamento_2.TabIndex = 71
        '
        'msk_hora_fechamento_3
        '
        Me.msk_hora_fechamento_3.ContainingControl = Me
        Me.msk_hora_fechamento_3.Location = New System.Drawing.Point(144, 64)
        Me.msk_hora_fechamento_3.Name = "msk_hora_fechamento_3"
        Me.msk_hora_fechamento_3.OcxState = CType(resources.GetObject("msk_hora_fechamento_3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_hora_fechamento_3.Size = New System.Drawing.Size(45, 20)
        Me.msk_hora_fechamento_3.TabIndex = 73
        '
        'msk_hora_fechamento_4
        '
        Me.msk_hora_fechamento_4.ContainingControl = Me
        Me.msk_hora_fechamento_4.Location = New System.Drawing.Point(440, 64)
        Me.msk_hora_fechamento_4.Name = "msk_hora_fechamento_4"
        Me.msk_hora_fechamento_4.OcxState = CType(resources.GetObject("msk_hora_fechamento_4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_hora_fechamento_4.Size = New System.Drawing.Size(45, 20)
        Me.msk_hora_fechamento_4.TabIndex = 75
        '
        'msk_hora_fechamento_5
        '
        Me.msk_hora_fechamento_5.ContainingControl = Me
        Me.msk_hora_fechamento_5.Location = New System.Drawing.Point(144, 88)
        Me.msk_hora_fechamento_5.Name = "msk_hora_fechamento_5"
        Me.msk_hora_fechamento_5.OcxState = CType(resources.GetObject("msk_hora_fechamento_5.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_hora_fechamento_5.Size = New System.Drawing.Size(45, 20)
        Me.msk_hora_fechamento_5.TabIndex = 77
        '
        'msk_hora_fechamento_6
        '
        Me.msk_hora_fechamento_6.ContainingControl = Me
        Me.msk_hora_fechamento_6.Location = New System.Drawing.Point(440, 88)
        Me.msk_hora_fechamento_6.Name = "msk_hora_fechamento_6"
        Me.msk_hora_fechamento_6.OcxState = CType(resources.GetObject("msk_hora_fechamento_6.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_hora_fechamento_6.Size = New System.Drawing.Size(45, 20)
        Me.msk_hora_fechamento_6.TabIndex = 79
        '
        'msk_hora_fechamento_7
        '
        Me.msk_hora_fechamento_7.ContainingControl = Me
        Me.msk_hora_fechamento_7.Location = New System.Drawing.Point(144, 112)
        Me.msk_hora_fechamento_7.Name = "msk_hora_fechamento_7"
        Me.msk_hora_fechamento_7.OcxState = CType(resources.GetObject("msk_hora_fechamento_7.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_hora_fechamento_7.Size = New System.Drawing.Size(45, 20)
        Me.msk_hora_fechamento_7.TabIndex = 81
        '
        'msk_hora_fechamento_8
        '
        Me.msk_hora_fechamento_8.ContainingControl = Me
        Me.msk_hora_fechamento_8.Location = New System.Drawing.Point(440, 112)
        Me.msk_hora_fechamento_8.Name = "msk_hora_fechamento_8"
        Me.msk_hora_fechamento_8.OcxState = CType(resources.GetObject("msk_hora_fechamento_8.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_hora_fechamento_8.Size = New System.Drawing.Size(45, 20)
        Me.msk_hora_fechamento_8.TabIndex = 83
        '
        'lbl_hora_fechamento_8
        '
        Me.lbl_hora_fechamento_8.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_hora_fechamento_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_hora_fechamento_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_hora_fechamento_8.Location = New System.Drawing.Point(304, 112)
        Me.lbl_hora_fechamento_8.Name = "lbl_hora_fechamento_8"
        Me.lbl_hora_fechamento_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_hora_fechamento_8.Size = New System.Drawing.Size(133, 20)
        Me.lbl_hora_fechamento_8.TabIndex = 82
        Me.lbl_hora_fechamento_8.Text = "Hora de Fechamento (&8)"
        '
        'lbl_hora_fechamento_7
        '
        Me.lbl_hora_fechamento_7.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_hora_fechamento_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_hora_fechamento_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_hora_fechamento_7.Location = New System.Drawing.Point(8, 112)
        Me.lbl_hora_fechamento_7.Name = "lbl_hora_fechamento_7"
        Me.lbl_hora_fechamento_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_hora_fechamento_7.Size = New System.Drawing.Size(133, 20)
        Me.lbl_hora_fechamento_7.TabIndex = 80
        Me.lbl_hora_fechamento_7.Text = "Hora de Fechamento (&7)"
        '
        'lbl_hora_fechamento_6
        '
        Me.lbl_hora_fechamento_6.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_hora_fechamento_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_hora_fechamento_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_hora_fechamento_6.Location = New System.Drawing.Point(304, 88)
        Me.lbl_hora_fechamento_6.Name = "lbl_hora_fechamento_6"
        Me.lbl_hora_fechamento_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_hora_fechamento_6.Size = New System.Drawing.Size(133, 20)
        Me.lbl_hora_fechamento_6.TabIndex = 78
        Me.lbl_hora_fechamento_6.Text = "Hora de Fechamento (&6)"
        '
        'lbl_hora_fechamento_5
        '
        Me.lbl_hora_fechamento_5.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_hora_fechamento_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_hora_fechamento_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_hora_fechamento_5.Location = New System.Drawing.Point(8, 88)
        Me.lbl_hora_fechamento_5.Name = "lbl_hora_fechamento_5"
        Me.lbl_hora_fechamento_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_hora_fechamento_5.Size = New System.Drawing.Size(133, 20)
        Me.lbl_hora_fechamento_5.TabIndex = 76
        Me.lbl_hora_fechamento_5.Text = "Hora de Fechamento (&5)"
        '
        'lbl_hora_fechamento_4
        '
        Me.lbl_hora_fechamento_4.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_hora_fechamento_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_hora_fechamento_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_hora_fechamento_4.Location = New System.Drawing.Point(304, 64)
        Me.lbl_hora_fechamento_4.Name = "lbl_hora_fechamento_4"
        Me.lbl_hora_fechamento_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_hora_fechamento_4.Size = New System.Drawing.Size(133, 20)
        Me.lbl_hora_fechamento_4.TabIndex = 74
        Me.lbl_hora_fechamento_4.Text = "Hora de Fechamento (&4)"
        '
        'lbl_hora_fechamento_3
        '
        Me.lbl_hora_fechamento_3.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_hora_fechamento_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_hora_fechamento_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_hora_fechamento_3.Location = New System.Drawing.Point(8, 64)
        Me.lbl_hora_fechamento_3.Name = "lbl_hora_fechamento_3"
        Me.lbl_hora_fechamento_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_hora_fechamento_3.Size = New System.Drawing.Size(133, 20)
        Me.lbl_hora_fechamento_3.TabIndex = 72
        Me.lbl_hora_fechamento_3.Text = "Hora de Fechamento (&3)"
        '
        'lbl_hora_fechamento_2
        '
        Me.lbl_hora_fechamento_2.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_hora_fechamento_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_hora_fechamento_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_hora_fechamento_2.Location = New System.Drawing.Point(304, 40)
        Me.lbl_hora_fechamento_2.Name = "lbl_hora_fechamento_2"
        Me.lbl_hora_fechamento_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_hora_fechamento_2.Size = New System.Drawing.Size(133, 20)
        Me.lbl_hora_fechamento_2.TabIndex = 70
        Me.lbl_hora_fechamento_2.Text = "Hora de Fechamento (&2)"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.SystemColors.Control
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(8, 16)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(133, 20)
        Me.Label32.TabIndex = 66
        Me.Label32.Text = "Programação Antiga"
        '
        'lbl_hora_fechamento_1
        '
        Me.lbl_hora_fechamento_1.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_hora_fechamento_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_hora_fechamento_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_hora_fechamento_1.Location = New System.Drawing.Point(8, 40)
        Me.lbl_hora_fechamento_1.Name = "lbl_hora_fechamento_1"
        Me.lbl_hora_fechamento_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_hora_fechamento_1.Size = New System.Drawing.Size(133, 20)
        Me.lbl_hora_fechamento_1.TabIndex = 68
        Me.lbl_hora_fechamento_1.Text = "Hora de Fechamento (&1)"
        '
        'chbECFBaixaEstoque
        '
        Me.chbECFBaixaEstoque.BackColor = System.Drawing.SystemColors.Control
        Me.chbECFBaixaEstoque.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbECFBaixaEstoque.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbECFBaixaEstoque.Location = New System.Drawing.Point(8, 184)
        Me.chbECFBaixaEstoque.Name = "chbECFBaixaEstoque"
        Me.chbECFBaixaEstoque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbECFBaixaEstoque.Size = New System.Drawing.Size(336, 20)
        Me.chbECFBaixaEstoque.TabIndex = 20
        Me.chbECFBaixaEstoque.Text = "Baixa Automática de Estoque pela ECF"
        '
        'chbAlteraPrecoMovimentoBomba
        '
        Me.chbAlteraPrecoMovimentoBomba.BackColor = System.Drawing.SystemColors.Control
        Me.chbAlteraPrecoMovimentoBomba.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbAlteraPrecoMovimentoBomba.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbAlteraPrecoMovimentoBomba.Location = New System.Drawing.Point(8, 160)
        Me.chbAlteraPrecoMovimentoBomba.Name = "chbAlteraPrecoMovimentoBomba"
        Me.chbAlteraPrecoMovimentoBomba.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbAlteraPrecoMovimentoBomba.Size = New System.Drawing.Size(336, 20)
        Me.chbAlteraPrecoMovimentoBomba.TabIndex = 19
        Me.chbAlteraPrecoMovimentoBomba.Text = "Aceita Alterar Preço no Movimento de Bomba/Bico"
        '
        'chbAlteraAberturaBomba
        '
        Me.chbAlteraAberturaBomba.BackColor = System.Drawing.SystemColors.Control
        Me.chbAlteraAberturaBomba.Cursor = System.Windows.Forms.Cursors.Default
        Me.chbAlteraAberturaBomba.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chbAlteraAberturaBomba.Location = New System.Drawing.Point(8, 136)
        Me.chbAlteraAberturaBomba.Name = "chbAlteraAberturaBomba"
        Me.chbAlteraAberturaBomba.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chbAlteraAberturaBomba.Size = New System.Drawing.Size(336, 20)
        Me.chbAlteraAberturaBomba.TabIndex = 18
        Me.chbAlteraAberturaBomba.Text = "Permite Alterar Abertura no Movimento de Bomba/Bico"
        '
        'tab_dados_tef_outros
        '
        Me.tab_dados_tef_outros.Controls.Add(Me.grbTefOutros)
        Me.tab_dados_tef_outros.Location = New System.Drawing.Point(4, 22)
        Me.tab_dados_tef_outros.Name = "tab_dados_tef_outros"
        Me.tab_dados_tef_outros.Size = New System.Drawing.Size(533, 340)
        Me.tab_dados_tef_outros.TabIndex = 3
        Me.tab_dados_tef_outros.Text = "TEF / Outros"
        '
        'grbTefOutros
        '
        Me.grbTefOutros.Controls.Add(Me.chkBloqueiaVendaSubEstoque)
        Me.grbTefOutros.Controls.Add(Me.chkBloqueiaVendaEstoque)
        Me.grbTefOutros.Controls.Add(Me.chkMovBombaCaixa)
        Me.grbTefOutros.Controls.Add(Me.chkCriaNotaAbastecimento)
        Me.grbTefOutros.Controls.Add(Me.txtCodigoFornecedorVale)
        Me.grbTefOutros.Controls.Add(Me.Label39)
        Me.grbTefOutros.Controls.Add(Me.txtCodigoFornecedorFaltaCaixa)
        Me.grbTefOutros.Controls.Add(Me.Label38)
        Me.grbTefOutros.Controls.Add(Me.chkLegislacaoISS)
        Me.grbTefOutros.Controls.Add(Me.txtCodigoPgTcsEcf)
        Me.grbTefOutros.Controls.Add(Me.Label33)
        Me.grbTefOutros.Controls.Add(Me.txt_vias_tef)
        Me.grbTefOutros.Controls.Add(Me.txt_solicitacao_tef)
        Me.grbTefOutros.Controls.Add(Me.chk_tef)
        Me.grbTefOutros.Controls.Add(Me.Label31)
        Me.grbTefOutros.Controls.Add(Me.Label27)
        Me.grbTefOutros.Location = New System.Drawing.Point(4, 4)
        Me.grbTefOutros.Name = "grbTefOutros"
        Me.grbTefOutros.Size = New System.Drawing.Size(525, 332)
        Me.grbTefOutros.TabIndex = 0
        Me.grbTefOutros.TabStop = False
        Me.grbTefOutros.Text = "GroupBox1"
        '
        'chkBloqueiaVendaSubEstoque
        '
        Me.chkBloqueiaVendaSubEstoque.BackColor = System.Drawing.SystemColors.Control
        Me.chkBloqueiaVendaSubEstoque.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBloqueiaVendaSubEstoque.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBloqueiaVendaSubEstoque.Location = New System.Drawing.Point(8, 268)
        Me.chkBloqueiaVendaSubEstoque.Name = "chkBloqueiaVendaSubEstoque"
        Me.chkBloqueiaVendaSubEstoque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBloqueiaVendaSubEstoque.Size = New System.Drawing.Size(336, 20)
        Me.chkBloqueiaVendaSubEstoque.TabIndex = 40
        Me.chkBloqueiaVendaSubEstoque.Text = "Bloqueia Venda pelo Sub-Estoque"
        '
        'chkBloqueiaVendaEstoque
        '
        Me.chkBloqueiaVendaEstoque.BackColor = System.Drawing.SystemColors.Control
        Me.chkBloqueiaVendaEstoque.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBloqueiaVendaEstoque.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBloqueiaVendaEstoque.Location = New System.Drawing.Point(8, 244)
        Me.chkBloqueiaVendaEstoque.Name = "chkBloqueiaVendaEstoque"
        Me.chkBloqueiaVendaEstoque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBloqueiaVendaEstoque.Size = New System.Drawing.Size(336, 20)
        Me.chkBloqueiaVendaEstoque.TabIndex = 39
        Me.chkBloqueiaVendaEstoque.Text = "Bloqueia Venda pelo Estoque"
        '
        'chkMovBombaCaixa
        '
        Me.chkMovBombaCaixa.BackColor = System.Drawing.SystemColors.Control
        Me.chkMovBombaCaixa.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMovBombaCaixa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMovBombaCaixa.Location = New System.Drawing.Point(8, 220)
        Me.chkMovBombaCaixa.Name = "chkMovBombaCaixa"
        Me.chkMovBombaCaixa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMovBombaCaixa.Size = New System.Drawing.Size(336, 20)
        Me.chkMovBombaCaixa.TabIndex = 38
        Me.chkMovBombaCaixa.Text = "Integra Movimento de Bomba no Caixa"
        '
        'chkCriaNotaAbastecimento
        '
        Me.chkCriaNotaAbastecimento.BackColor = System.Drawing.SystemColors.Control
        Me.chkCriaNotaAbastecimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCriaNotaAbastecimento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCriaNotaAbastecimento.Location = New System.Drawing.Point(8, 192)
        Me.chkCriaNotaAbastecimento.Name = "chkCriaNotaAbastecimento"
        Me.chkCriaNotaAbastecimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCriaNotaAbastecimento.Size = New System.Drawing.Size(336, 20)
        Me.chkCriaNotaAbastecimento.TabIndex = 37
        Me.chkCriaNotaAbastecimento.Text = "Cria Notas de Abastecimento pelo ECF Automaticamente"
        '
        'txtCodigoFornecedorVale
        '
        Me.txtCodigoFornecedorVale.AcceptsReturn = True
        Me.txtCodigoFornecedorVale.AutoSize = False
        Me.txtCodigoFornecedorVale.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoFornecedorVale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoFornecedorVale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoFornecedorVale.Location = New System.Drawing.Point(296, 164)
        Me.txtCodigoFornecedorVale.MaxLength = 4
        Me.txtCodigoFornecedorVale.Name = "txtCodigoFornecedorVale"
        Me.txtCodigoFornecedorVale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoFornecedorVale.Size = New System.Drawing.Size(44, 20)
        Me.txtCodigoFornecedorVale.TabIndex = 36
        Me.txtCodigoFornecedorVale.Text = ""
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.SystemColors.Control
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(8, 164)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(284, 20)
        Me.Label39.TabIndex = 35
        Me.Label39.Text = "Código do Fornecedor ""Vale de Funcionário"""
        '
        'txtCodigoFornecedorFaltaCaixa
        '
        Me.txtCodigoFornecedorFaltaCaixa.AcceptsReturn = True
        Me.txtCodigoFornecedorFaltaCaixa.AutoSize = False
        Me.txtCodigoFornecedorFaltaCaixa.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoFornecedorFaltaCaixa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoFornecedorFaltaCaixa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoFornecedorFaltaCaixa.Location = New System.Drawing.Point(296, 140)
        Me.txtCodigoFornecedorFaltaCaixa.MaxLength = 4
        Me.txtCodigoFornecedorFaltaCaixa.Name = "txtCodigoFornecedorFaltaCaixa"
        Me.txtCodigoFornecedorFaltaCaixa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoFornecedorFaltaCaixa.Size = New System.Drawing.Size(44, 20)
        Me.txtCodigoFornecedorFaltaCaixa.TabIndex = 34
        Me.txtCodigoFornecedorFaltaCaixa.Text = ""
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.SystemColors.Control
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(8, 136)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(288, 20)
        Me.Label38.TabIndex = 33
        Me.Label38.Text = "Código do Fornecedor ""Falta de Caixa de Funcionário"""
        '
        'chkLegislacaoISS
        '
        Me.chkLegislacaoISS.BackColor = System.Drawing.SystemColors.Control
        Me.chkLegislacaoISS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLegislacaoISS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLegislacaoISS.Location = New System.Drawing.Point(8, 96)
        Me.chkLegislacaoISS.Name = "chkLegislacaoISS"
        Me.chkLegislacaoISS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLegislacaoISS.Size = New System.Drawing.Size(288, 20)
        Me.chkLegislacaoISS.TabIndex = 32
        Me.chkLegislacaoISS.Text = "Legislação Municipal permite o uso do ISS no ECF"
        '
        'txtCodigoPgTcsEcf
        '
        Me.txtCodigoPgTcsEcf.AcceptsReturn = True
        Me.txtCodigoPgTcsEcf.AutoSize = False
        Me.txtCodigoPgTcsEcf.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoPgTcsEcf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoPgTcsEcf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoPgTcsEcf.Location = New System.Drawing.Point(296, 72)
        Me.txtCodigoPgTcsEcf.MaxLength = 2
        Me.txtCodigoPgTcsEcf.Name = "txtCodigoPgTcsEcf"
        Me.txtCodigoPgTcsEcf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoPgTcsEcf.Size = New System.Drawing.Size(21, 20)
        Me.txtCodigoPgTcsEcf.TabIndex = 31
        Me.txtCodigoPgTcsEcf.Text = ""
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.SystemColors.Control
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(8, 72)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(276, 20)
        Me.Label33.TabIndex = 30
        Me.Label33.Text = "Código de pagamento ""Ticket Car Smart"" no ECF"
        '
        'txt_vias_tef
        '
        Me.txt_vias_tef.AcceptsReturn = True
        Me.txt_vias_tef.AutoSize = False
        Me.txt_vias_tef.BackColor = System.Drawing.SystemColors.Window
        Me.txt_vias_tef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_vias_tef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_vias_tef.Location = New System.Drawing.Point(464, 16)
        Me.txt_vias_tef.MaxLength = 1
        Me.txt_vias_tef.Name = "txt_vias_tef"
        Me.txt_vias_tef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_vias_tef.Size = New System.Drawing.Size(17, 20)
        Me.txt_vias_tef.TabIndex = 29
        Me.txt_vias_tef.Text = ""
        '
        'txt_solicitacao_tef
        '
        Me.txt_solicitacao_tef.AcceptsReturn = True
        Me.txt_solicitacao_tef.AutoSize = False
        Me.txt_solicitacao_tef.BackColor = System.Drawing.SystemColors.Window
        Me.txt_solicitacao_tef.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_solicitacao_tef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_solicitacao_tef.Location = New System.Drawing.Point(296, 44)
        Me.txt_solicitacao_tef.MaxLength = 10
        Me.txt_solicitacao_tef.Name = "txt_solicitacao_tef"
        Me.txt_solicitacao_tef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_solicitacao_tef.Size = New System.Drawing.Size(73, 20)
        Me.txt_solicitacao_tef.TabIndex = 27
        Me.txt_solicitacao_tef.Text = ""
        '
        'chk_tef
        '
        Me.chk_tef.BackColor = System.Drawing.SystemColors.Control
        Me.chk_tef.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_tef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_tef.Location = New System.Drawing.Point(8, 16)
        Me.chk_tef.Name = "chk_tef"
        Me.chk_tef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_tef.Size = New System.Drawing.Size(204, 20)
        Me.chk_tef.TabIndex = 25
        Me.chk_tef.Text = "Transferência Eletrônica de Fundos"
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.SystemColors.Control
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(312, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(148, 20)
        Me.Label31.TabIndex = 28
        Me.Label31.Text = "Quantidade de Vias TEF"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(8, 43)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(276, 20)
        Me.Label27.TabIndex = 26
        Me.Label27.Text = "Número Sequencial do Controle de Solicitação TEF"
        '
        'cadastro_configuracao
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_sair
        Me.ClientSize = New System.Drawing.Size(558, 442)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.cmd_cancelar)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.tab_dados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(75, 90)
        Me.Name = "cadastro_configuracao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Configuração Geral do Sistema"
        Me.tab_dados.ResumeLayout(False)
        Me._tab_dados_TabPage0.ResumeLayout(False)
        Me._frm_dados_0.ResumeLayout(False)
        Me._tab_dados_TabPage1.ResumeLayout(False)
        Me._frm_dados_1.ResumeLayout(False)
        Me._tab_dados_TabPage2.ResumeLayout(False)
        Me.frm_fechamento_caixa.ResumeLayout(False)
        CType(Me.msk_hora_fechamento_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_hora_fechamento_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_hora_fechamento_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_hora_fechamento_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_hora_fechamento_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_hora_fechamento_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_hora_fechamento_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_hora_fechamento_8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_dados_tef_outros.ResumeLayout(False)
        Me.grbTefOutros.ResumeLayout(False)
        CType(Me.frm_dados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
