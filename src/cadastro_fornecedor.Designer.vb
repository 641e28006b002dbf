Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class cadastro_fornecedor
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_fornecedor))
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
        Me.frm_dados = New System.Windows.Forms.GroupBox
        Me.chbInativo = New System.Windows.Forms.CheckBox
        Me.cboUnidadeFederacao = New System.Windows.Forms.ComboBox
        Me.cboContaContabil = New System.Windows.Forms.ComboBox
        Me.txtContaContabil = New System.Windows.Forms.TextBox
        Me.cboConta = New System.Windows.Forms.ComboBox
        Me.txt_inscricao_estadual = New System.Windows.Forms.TextBox
        Me.txt_vendedor = New System.Windows.Forms.TextBox
        Me.txt_fax = New System.Windows.Forms.TextBox
        Me.txt_fone2 = New System.Windows.Forms.TextBox
        Me.txt_fone = New System.Windows.Forms.TextBox
        Me.txt_cidade = New System.Windows.Forms.TextBox
        Me.txt_bairro = New System.Windows.Forms.TextBox
        Me.txt_endereco = New System.Windows.Forms.TextBox
        Me.txt_codigo = New System.Windows.Forms.TextBox
        Me.txt_nome = New System.Windows.Forms.TextBox
        Me.msk_cgc = New AxMSMask.AxMaskEdBox
        Me.msk_cep = New AxMSMask.AxMaskEdBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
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
        Me.frm_dados.SuspendLayout()
        CType(Me.msk_cgc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.msk_cep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frm_move.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_novo
        '
        Me.cmd_novo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_novo.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_novo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_novo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_novo.Image = CType(resources.GetObject("cmd_novo.Image"), System.Drawing.Image)
        Me.cmd_novo.Location = New System.Drawing.Point(8, 388)
        Me.cmd_novo.Name = "cmd_novo"
        Me.cmd_novo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_novo.Size = New System.Drawing.Size(53, 57)
        Me.cmd_novo.TabIndex = 34
        Me.cmd_novo.Text = "&Novo"
        Me.cmd_novo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_novo, "Cria um novo registro.")
        '
        'cmd_alterar
        '
        Me.cmd_alterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_alterar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_alterar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_alterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_alterar.Image = CType(resources.GetObject("cmd_alterar.Image"), System.Drawing.Image)
        Me.cmd_alterar.Location = New System.Drawing.Point(68, 388)
        Me.cmd_alterar.Name = "cmd_alterar"
        Me.cmd_alterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_alterar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_alterar.TabIndex = 35
        Me.cmd_alterar.Text = "&Alterar"
        Me.cmd_alterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_alterar, "Altera o registro atual.")
        '
        'cmd_excluir
        '
        Me.cmd_excluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_excluir.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_excluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_excluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_excluir.Image = CType(resources.GetObject("cmd_excluir.Image"), System.Drawing.Image)
        Me.cmd_excluir.Location = New System.Drawing.Point(128, 388)
        Me.cmd_excluir.Name = "cmd_excluir"
        Me.cmd_excluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_excluir.Size = New System.Drawing.Size(53, 57)
        Me.cmd_excluir.TabIndex = 36
        Me.cmd_excluir.Text = "&Excluir"
        Me.cmd_excluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_excluir, "Exclui o registro atual.")
        '
        'cmd_pesquisa
        '
        Me.cmd_pesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_pesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_pesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_pesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_pesquisa.Image = CType(resources.GetObject("cmd_pesquisa.Image"), System.Drawing.Image)
        Me.cmd_pesquisa.Location = New System.Drawing.Point(188, 388)
        Me.cmd_pesquisa.Name = "cmd_pesquisa"
        Me.cmd_pesquisa.Size = New System.Drawing.Size(53, 57)
        Me.cmd_pesquisa.TabIndex = 37
        Me.cmd_pesquisa.Text = "&Pesq."
        Me.cmd_pesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_pesquisa, "Pesquisa um registro específico.")
        '
        'cmd_sair
        '
        Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Image)
        Me.cmd_sair.Location = New System.Drawing.Point(248, 388)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
        Me.cmd_sair.TabIndex = 38
        Me.cmd_sair.Text = "&Sair"
        Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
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
        Me.cmd_proximo.TabIndex = 42
        Me.cmd_proximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_proximo, "Vai para o próximo registro.")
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
        Me.cmd_anterior.TabIndex = 41
        Me.cmd_anterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_anterior, "Vai para o registro anterior.")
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
        Me.cmd_ultimo.TabIndex = 43
        Me.cmd_ultimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ultimo, "Vai para o último registro.")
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
        Me.cmd_primeiro.TabIndex = 40
        Me.cmd_primeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_primeiro, "Vai para o primeiro registro.")
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Image)
        Me.cmd_cancelar.Location = New System.Drawing.Point(559, 388)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_cancelar.TabIndex = 33
        Me.cmd_cancelar.Text = "&Cancelar"
        Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Image)
        Me.cmd_ok.Location = New System.Drawing.Point(499, 388)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
        Me.cmd_ok.TabIndex = 32
        Me.cmd_ok.Text = "&Ok"
        Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
        '
        'frm_dados
        '
        Me.frm_dados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
        Me.frm_dados.Controls.Add(Me.chbInativo)
        Me.frm_dados.Controls.Add(Me.cboUnidadeFederacao)
        Me.frm_dados.Controls.Add(Me.cboContaContabil)
        Me.frm_dados.Controls.Add(Me.txtContaContabil)
        Me.frm_dados.Controls.Add(Me.cboConta)
        Me.frm_dados.Controls.Add(Me.txt_inscricao_estadual)
        Me.frm_dados.Controls.Add(Me.txt_vendedor)
        Me.frm_dados.Controls.Add(Me.txt_fax)
        Me.frm_dados.Controls.Add(Me.txt_fone2)
        Me.frm_dados.Controls.Add(Me.txt_fone)
        Me.frm_dados.Controls.Add(Me.txt_cidade)
        Me.frm_dados.Controls.Add(Me.txt_bairro)
        Me.frm_dados.Controls.Add(Me.txt_endereco)
        Me.frm_dados.Controls.Add(Me.txt_codigo)
        Me.frm_dados.Controls.Add(Me.txt_nome)
        Me.frm_dados.Controls.Add(Me.msk_cgc)
        Me.frm_dados.Controls.Add(Me.msk_cep)
        Me.frm_dados.Controls.Add(Me.Label14)
        Me.frm_dados.Controls.Add(Me.Label13)
        Me.frm_dados.Controls.Add(Me.Label5)
        Me.frm_dados.Controls.Add(Me.Label1)
        Me.frm_dados.Controls.Add(Me.Label12)
        Me.frm_dados.Controls.Add(Me.Label11)
        Me.frm_dados.Controls.Add(Me.Label7)
        Me.frm_dados.Controls.Add(Me.Label10)
        Me.frm_dados.Controls.Add(Me.Label9)
        Me.frm_dados.Controls.Add(Me.Label8)
        Me.frm_dados.Controls.Add(Me.Label6)
        Me.frm_dados.Controls.Add(Me._Label3_2)
        Me.frm_dados.Controls.Add(Me._Label3_1)
        Me.frm_dados.Controls.Add(Me.Label4)
        Me.frm_dados.Controls.Add(Me.Label2)
        Me.frm_dados.Enabled = False
        Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_dados.Location = New System.Drawing.Point(8, 4)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_dados.Size = New System.Drawing.Size(604, 377)
        Me.frm_dados.TabIndex = 0
        Me.frm_dados.TabStop = False
        '
        'chbInativo
        '
        Me.chbInativo.Location = New System.Drawing.Point(224, 12)
        Me.chbInativo.Name = "chbInativo"
        Me.chbInativo.Size = New System.Drawing.Size(120, 24)
        Me.chbInativo.TabIndex = 3
        Me.chbInativo.Text = "Inativo"
        '
        'cboUnidadeFederacao
        '
        Me.cboUnidadeFederacao.BackColor = System.Drawing.SystemColors.Window
        Me.cboUnidadeFederacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUnidadeFederacao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnidadeFederacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUnidadeFederacao.Location = New System.Drawing.Point(116, 184)
        Me.cboUnidadeFederacao.Name = "cboUnidadeFederacao"
        Me.cboUnidadeFederacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUnidadeFederacao.Size = New System.Drawing.Size(216, 21)
        Me.cboUnidadeFederacao.TabIndex = 17
        '
        'cboContaContabil
        '
        Me.cboContaContabil.BackColor = System.Drawing.SystemColors.Window
        Me.cboContaContabil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContaContabil.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboContaContabil.Location = New System.Drawing.Point(224, 352)
        Me.cboContaContabil.Name = "cboContaContabil"
        Me.cboContaContabil.Size = New System.Drawing.Size(372, 21)
        Me.cboContaContabil.TabIndex = 32
        '
        'txtContaContabil
        '
        Me.txtContaContabil.AcceptsReturn = True
        Me.txtContaContabil.AutoSize = False
        Me.txtContaContabil.BackColor = System.Drawing.SystemColors.Window
        Me.txtContaContabil.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContaContabil.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContaContabil.Location = New System.Drawing.Point(116, 352)
        Me.txtContaContabil.MaxLength = 9
        Me.txtContaContabil.Name = "txtContaContabil"
        Me.txtContaContabil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContaContabil.Size = New System.Drawing.Size(100, 21)
        Me.txtContaContabil.TabIndex = 31
        Me.txtContaContabil.Text = ""
        '
        'cboConta
        '
        Me.cboConta.BackColor = System.Drawing.SystemColors.Window
        Me.cboConta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboConta.Location = New System.Drawing.Point(116, 328)
        Me.cboConta.Name = "cboConta"
        Me.cboConta.Size = New System.Drawing.Size(328, 21)
        Me.cboConta.TabIndex = 29
        '
        'txt_inscricao_estadual
        '
        Me.txt_inscricao_estadual.AcceptsReturn = True
        Me.txt_inscricao_estadual.AutoSize = False
        Me.txt_inscricao_estadual.BackColor = System.Drawing.SystemColors.Window
        Me.txt_inscricao_estadual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_inscricao_estadual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_inscricao_estadual.Location = New System.Drawing.Point(116, 64)
        Me.txt_inscricao_estadual.MaxLength = 13
        Me.txt_inscricao_estadual.Name = "txt_inscricao_estadual"
        Me.txt_inscricao_estadual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_inscricao_estadual.Size = New System.Drawing.Size(157, 19)
        Me.txt_inscricao_estadual.TabIndex = 7
        Me.txt_inscricao_estadual.Text = ""
        '
        'txt_vendedor
        '
        Me.txt_vendedor.AcceptsReturn = True
        Me.txt_vendedor.AutoSize = False
        Me.txt_vendedor.BackColor = System.Drawing.SystemColors.Window
        Me.txt_vendedor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_vendedor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_vendedor.Location = New System.Drawing.Point(116, 304)
        Me.txt_vendedor.MaxLength = 40
        Me.txt_vendedor.Name = "txt_vendedor"
        Me.txt_vendedor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_vendedor.Size = New System.Drawing.Size(329, 19)
        Me.txt_vendedor.TabIndex = 27
        Me.txt_vendedor.Text = ""
        '
        'txt_fax
        '
        Me.txt_fax.AcceptsReturn = True
        Me.txt_fax.AutoSize = False
        Me.txt_fax.BackColor = System.Drawing.SystemColors.Window
        Me.txt_fax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_fax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_fax.Location = New System.Drawing.Point(116, 280)
        Me.txt_fax.MaxLength = 15
        Me.txt_fax.Name = "txt_fax"
        Me.txt_fax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_fax.Size = New System.Drawing.Size(97, 19)
        Me.txt_fax.TabIndex = 25
        Me.txt_fax.Text = ""
        '
        'txt_fone2
        '
        Me.txt_fone2.AcceptsReturn = True
        Me.txt_fone2.AutoSize = False
        Me.txt_fone2.BackColor = System.Drawing.SystemColors.Window
        Me.txt_fone2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_fone2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_fone2.Location = New System.Drawing.Point(116, 256)
        Me.txt_fone2.MaxLength = 15
        Me.txt_fone2.Name = "txt_fone2"
        Me.txt_fone2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_fone2.Size = New System.Drawing.Size(97, 19)
        Me.txt_fone2.TabIndex = 23
        Me.txt_fone2.Text = ""
        '
        'txt_fone
        '
        Me.txt_fone.AcceptsReturn = True
        Me.txt_fone.AutoSize = False
        Me.txt_fone.BackColor = System.Drawing.SystemColors.Window
        Me.txt_fone.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_fone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_fone.Location = New System.Drawing.Point(116, 232)
        Me.txt_fone.MaxLength = 15
        Me.txt_fone.Name = "txt_fone"
        Me.txt_fone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_fone.Size = New System.Drawing.Size(97, 19)
        Me.txt_fone.TabIndex = 21
        Me.txt_fone.Text = ""
        '
        'txt_cidade
        '
        Me.txt_cidade.AcceptsReturn = True
        Me.txt_cidade.AutoSize = False
        Me.txt_cidade.BackColor = System.Drawing.SystemColors.Window
        Me.txt_cidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_cidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_cidade.Location = New System.Drawing.Point(116, 160)
        Me.txt_cidade.MaxLength = 30
        Me.txt_cidade.Name = "txt_cidade"
        Me.txt_cidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_cidade.Size = New System.Drawing.Size(253, 19)
        Me.txt_cidade.TabIndex = 15
        Me.txt_cidade.Text = ""
        '
        'txt_bairro
        '
        Me.txt_bairro.AcceptsReturn = True
        Me.txt_bairro.AutoSize = False
        Me.txt_bairro.BackColor = System.Drawing.SystemColors.Window
        Me.txt_bairro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_bairro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_bairro.Location = New System.Drawing.Point(116, 136)
        Me.txt_bairro.MaxLength = 30
        Me.txt_bairro.Name = "txt_bairro"
        Me.txt_bairro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_bairro.Size = New System.Drawing.Size(253, 19)
        Me.txt_bairro.TabIndex = 13
        Me.txt_bairro.Text = ""
        '
        'txt_endereco
        '
        Me.txt_endereco.AcceptsReturn = True
        Me.txt_endereco.AutoSize = False
        Me.txt_endereco.BackColor = System.Drawing.SystemColors.Window
        Me.txt_endereco.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_endereco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_endereco.Location = New System.Drawing.Point(116, 112)
        Me.txt_endereco.MaxLength = 40
        Me.txt_endereco.Name = "txt_endereco"
        Me.txt_endereco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_endereco.Size = New System.Drawing.Size(329, 19)
        Me.txt_endereco.TabIndex = 11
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
        Me.txt_codigo.MaxLength = 4
        Me.txt_codigo.Name = "txt_codigo"
        Me.txt_codigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_codigo.Size = New System.Drawing.Size(44, 19)
        Me.txt_codigo.TabIndex = 2
        Me.txt_codigo.Text = ""
        '
        'txt_nome
        '
        Me.txt_nome.AcceptsReturn = True
        Me.txt_nome.AutoSize = False
        Me.txt_nome.BackColor = System.Drawing.SystemColors.Window
        Me.txt_nome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_nome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_nome.Location = New System.Drawing.Point(116, 88)
        Me.txt_nome.MaxLength = 40
        Me.txt_nome.Name = "txt_nome"
        Me.txt_nome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_nome.Size = New System.Drawing.Size(329, 19)
        Me.txt_nome.TabIndex = 9
        Me.txt_nome.Text = ""
        '
        'msk_cgc
        '
        Me.msk_cgc.ContainingControl = Me
        Me.msk_cgc.Location = New System.Drawing.Point(116, 40)
        Me.msk_cgc.Name = "msk_cgc"
        Me.msk_cgc.OcxState = CType(resources.GetObject("msk_cgc.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_cgc.Size = New System.Drawing.Size(109, 20)
        Me.msk_cgc.TabIndex = 5
        '
        'msk_cep
        '
        Me.msk_cep.ContainingControl = Me
        Me.msk_cep.Location = New System.Drawing.Point(116, 208)
        Me.msk_cep.Name = "msk_cep"
        Me.msk_cep.OcxState = CType(resources.GetObject("msk_cep.OcxState"), System.Windows.Forms.AxHost.State)
        Me.msk_cep.Size = New System.Drawing.Size(77, 20)
        Me.msk_cep.TabIndex = 19
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 352)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(105, 21)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "&N. Conta Contábil"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(105, 17)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "&Inscrição Estadual"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(105, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "C.&N.P.J."
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 304)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 17)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "&Vendedor"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 280)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(105, 21)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "&Fax"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 256)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(105, 21)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "&Telefone 2"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 232)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(105, 21)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "&Telefone 1"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(105, 17)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Ci&dade"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(105, 17)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "&Bairro"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(105, 17)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "&Endereço"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(105, 17)
        Me.Label6.TabIndex = 16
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
        Me._Label3_2.Text = "Código Fo&rnecedor"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(8, 328)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(105, 17)
        Me._Label3_1.TabIndex = 28
        Me._Label3_1.Text = "Co&nta"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(105, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "No&me"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 21)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "C.E.&P."
        '
        'frm_move
        '
        Me.frm_move.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_move.BackColor = System.Drawing.SystemColors.Control
        Me.frm_move.Controls.Add(Me.cmd_proximo)
        Me.frm_move.Controls.Add(Me.cmd_anterior)
        Me.frm_move.Controls.Add(Me.cmd_ultimo)
        Me.frm_move.Controls.Add(Me.cmd_primeiro)
        Me.frm_move.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_move.Location = New System.Drawing.Point(467, 380)
        Me.frm_move.Name = "frm_move"
        Me.frm_move.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_move.Size = New System.Drawing.Size(145, 65)
        Me.frm_move.TabIndex = 39
        Me.frm_move.TabStop = False
        '
        'cadastro_fornecedor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_sair
        Me.ClientSize = New System.Drawing.Size(620, 453)
        Me.Controls.Add(Me.cmd_novo)
        Me.Controls.Add(Me.cmd_alterar)
        Me.Controls.Add(Me.cmd_excluir)
        Me.Controls.Add(Me.cmd_pesquisa)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.frm_dados)
        Me.Controls.Add(Me.frm_move)
        Me.Controls.Add(Me.cmd_cancelar)
        Me.Controls.Add(Me.cmd_ok)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(78, 71)
        Me.Name = "cadastro_fornecedor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Fornecedores"
        Me.frm_dados.ResumeLayout(False)
        CType(Me.msk_cgc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.msk_cep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm_move.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmd_novo As System.Windows.Forms.Button
    Public WithEvents cmd_alterar As System.Windows.Forms.Button
    Public WithEvents cmd_excluir As System.Windows.Forms.Button
    Public WithEvents cmd_pesquisa As System.Windows.Forms.Button
    Public WithEvents cmd_sair As System.Windows.Forms.Button
    Public WithEvents txt_inscricao_estadual As System.Windows.Forms.TextBox
    Public WithEvents txt_vendedor As System.Windows.Forms.TextBox
    Public WithEvents txt_fax As System.Windows.Forms.TextBox
    Public WithEvents txt_fone2 As System.Windows.Forms.TextBox
    Public WithEvents txt_fone As System.Windows.Forms.TextBox
    Public WithEvents txt_cidade As System.Windows.Forms.TextBox
    Public WithEvents txt_bairro As System.Windows.Forms.TextBox
    Public WithEvents txt_endereco As System.Windows.Forms.TextBox
    Public WithEvents txt_codigo As System.Windows.Forms.TextBox
    Public WithEvents txt_nome As System.Windows.Forms.TextBox
    Public WithEvents msk_cgc As AxMSMask.AxMaskEdBox
    Public WithEvents msk_cep As AxMSMask.AxMaskEdBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents frm_dados As System.Windows.Forms.GroupBox
    Public WithEvents cmd_proximo As System.Windows.Forms.Button
    Public WithEvents cmd_anterior As System.Windows.Forms.Button
    Public WithEvents cmd_ultimo As System.Windows.Forms.Button
    Public WithEvents cmd_primeiro As System.Windows.Forms.Button
    Public WithEvents frm_move As System.Windows.Forms.GroupBox
    Public WithEvents cmd_cancelar As System.Windows.Forms.Button
    Public WithEvents cmd_ok As System.Windows.Forms.Button
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents cboConta As System.Windows.Forms.ComboBox
    Public WithEvents cboContaContabil As System.Windows.Forms.ComboBox
    Public WithEvents txtContaContabil As System.Windows.Forms.TextBox
    Public WithEvents cboUnidadeFederacao As System.Windows.Forms.ComboBox
    Friend WithEvents chbInativo As System.Windows.Forms.CheckBox

    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
End Class
