Partial Class MovimentoDespesa
#Region "Windows Form Designer generated code "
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoDespesa))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnPesquisa = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnNovo = New System.Windows.Forms.Button
        Me.cmd_data_e = New System.Windows.Forms.Button
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grpbDados = New System.Windows.Forms.GroupBox
        Me.txtData = New System.Windows.Forms.TextBox
        Me.cboFornecedor = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
        Me.cboIlha = New System.Windows.Forms.ComboBox
        Me.cboTipoMovimento = New System.Windows.Forms.ComboBox
        Me.cbo_periodo = New System.Windows.Forms.ComboBox
        Me.txt_valor = New System.Windows.Forms.TextBox
        Me.txt_complemento = New System.Windows.Forms.TextBox
        Me.txt_numero_documento = New System.Windows.Forms.TextBox
        Me.cbo_conta = New System.Windows.Forms.ComboBox
        Me.txt_registro = New System.Windows.Forms.TextBox
        Me.lbl_total = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._Label3_7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me._Label3_6 = New System.Windows.Forms.Label
        Me.lbl_data_digitacao = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me._Label3_0 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.grpbMove = New System.Windows.Forms.GroupBox
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.grpbDados.SuspendLayout()
        Me.grpbMove.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.btnSair.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSair.Location = New System.Drawing.Point(248, 224)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 30
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.btnPesquisa.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPesquisa.Location = New System.Drawing.Point(188, 224)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
        Me.btnPesquisa.TabIndex = 29
        Me.btnPesquisa.Text = "&Pesq."
        Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.btnExcluir.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExcluir.Location = New System.Drawing.Point(128, 224)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 28
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.btnAlterar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAlterar.Location = New System.Drawing.Point(68, 224)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
        Me.btnAlterar.TabIndex = 27
        Me.btnAlterar.Text = "&Alterar"
        Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.btnNovo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnNovo.Location = New System.Drawing.Point(8, 224)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(53, 57)
        Me.btnNovo.TabIndex = 26
        Me.btnNovo.Text = "&Novo"
        Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
        '
        'cmd_data_e
        '
        Me.cmd_data_e.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_data_e.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_data_e.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_data_e.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_data_e.Image = CType(resources.GetObject("cmd_data_e.Image"), System.Drawing.Image)
        Me.cmd_data_e.Location = New System.Drawing.Point(212, 40)
        Me.cmd_data_e.Name = "cmd_data_e"
        Me.cmd_data_e.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_data_e.Size = New System.Drawing.Size(33, 22)
        Me.cmd_data_e.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmd_data_e, "Selecione a data pelo calendário.")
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
        Me.btnPrimeiro.TabIndex = 32
        Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnPrimeiro, "Vai para o primeiro registro.")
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
        Me.btnUltimo.TabIndex = 35
        Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnUltimo, "Vai para o último registro.")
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
        Me.btnAnterior.TabIndex = 33
        Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAnterior, "Vai para o registro anterior.")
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
        Me.btnProximo.TabIndex = 34
        Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnCancelar.Location = New System.Drawing.Point(408, 224)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 25
        Me.btnCancelar.Text = "&Cancela"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        Me.btnOk.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnOk.Location = New System.Drawing.Point(348, 224)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 24
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
        '
        'grpbDados
        '
        Me.grpbDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpbDados.BackColor = System.Drawing.SystemColors.Control
        Me.grpbDados.Controls.Add(Me.txtData)
        Me.grpbDados.Controls.Add(Me.cboFornecedor)
        Me.grpbDados.Controls.Add(Me.cboIlha)
        Me.grpbDados.Controls.Add(Me.cboTipoMovimento)
        Me.grpbDados.Controls.Add(Me.cbo_periodo)
        Me.grpbDados.Controls.Add(Me.cmd_data_e)
        Me.grpbDados.Controls.Add(Me.txt_valor)
        Me.grpbDados.Controls.Add(Me.txt_complemento)
        Me.grpbDados.Controls.Add(Me.txt_numero_documento)
        Me.grpbDados.Controls.Add(Me.cbo_conta)
        Me.grpbDados.Controls.Add(Me.txt_registro)
        Me.grpbDados.Controls.Add(Me.lbl_total)
        Me.grpbDados.Controls.Add(Me.Label6)
        Me.grpbDados.Controls.Add(Me._Label3_7)
        Me.grpbDados.Controls.Add(Me.Label5)
        Me.grpbDados.Controls.Add(Me._Label3_6)
        Me.grpbDados.Controls.Add(Me.lbl_data_digitacao)
        Me.grpbDados.Controls.Add(Me.Label2)
        Me.grpbDados.Controls.Add(Me.Label14)
        Me.grpbDados.Controls.Add(Me.Label4)
        Me.grpbDados.Controls.Add(Me._Label3_0)
        Me.grpbDados.Controls.Add(Me.Label1)
        Me.grpbDados.Controls.Add(Me.Label7)
        Me.grpbDados.Controls.Add(Me._Label3_2)
        Me.grpbDados.Controls.Add(Me._Label3_1)
        Me.grpbDados.Enabled = False
        Me.grpbDados.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbDados.Location = New System.Drawing.Point(8, 4)
        Me.grpbDados.Name = "grpbDados"
        Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbDados.Size = New System.Drawing.Size(453, 213)
        Me.grpbDados.TabIndex = 0
        Me.grpbDados.TabStop = False
        '
        'txtData
        '
        Me.txtData.AcceptsReturn = True
        Me.txtData.AutoSize = False
        Me.txtData.BackColor = System.Drawing.Color.White
        Me.txtData.Location = New System.Drawing.Point(116, 40)
        Me.txtData.MaxLength = 10
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(92, 22)
        Me.txtData.TabIndex = 6
        Me.txtData.Text = ""
        '
        'cboFornecedor
        '
        Me.cboFornecedor.Location = New System.Drawing.Point(116, 88)
        Me.cboFornecedor.Name = "cboFornecedor"
        Me.cboFornecedor.Size = New System.Drawing.Size(328, 22)
        Me.cboFornecedor.TabIndex = 15
        '
        'cboIlha
        '
        Me.cboIlha.BackColor = System.Drawing.SystemColors.Window
        Me.cboIlha.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIlha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIlha.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIlha.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboIlha.Location = New System.Drawing.Point(404, 64)
        Me.cboIlha.Name = "cboIlha"
        Me.cboIlha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIlha.Size = New System.Drawing.Size(41, 22)
        Me.cboIlha.TabIndex = 13
        '
        'cboTipoMovimento
        '
        Me.cboTipoMovimento.BackColor = System.Drawing.SystemColors.Window
        Me.cboTipoMovimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTipoMovimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoMovimento.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoMovimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTipoMovimento.Location = New System.Drawing.Point(116, 64)
        Me.cboTipoMovimento.Name = "cboTipoMovimento"
        Me.cboTipoMovimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTipoMovimento.Size = New System.Drawing.Size(145, 22)
        Me.cboTipoMovimento.TabIndex = 11
        '
        'cbo_periodo
        '
        Me.cbo_periodo.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_periodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_periodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_periodo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_periodo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_periodo.Location = New System.Drawing.Point(412, 40)
        Me.cbo_periodo.Name = "cbo_periodo"
        Me.cbo_periodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_periodo.Size = New System.Drawing.Size(33, 22)
        Me.cbo_periodo.TabIndex = 9
        '
        'txt_valor
        '
        Me.txt_valor.AcceptsReturn = True
        Me.txt_valor.AutoSize = False
        Me.txt_valor.BackColor = System.Drawing.SystemColors.Window
        Me.txt_valor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_valor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_valor.ForeColor = System.Drawing.Color.Red
        Me.txt_valor.Location = New System.Drawing.Point(116, 112)
        Me.txt_valor.MaxLength = 10
        Me.txt_valor.Name = "txt_valor"
        Me.txt_valor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_valor.Size = New System.Drawing.Size(73, 22)
        Me.txt_valor.TabIndex = 17
        Me.txt_valor.Text = ""
        '
        'txt_complemento
        '
        Me.txt_complemento.AcceptsReturn = True
        Me.txt_complemento.AutoSize = False
        Me.txt_complemento.BackColor = System.Drawing.SystemColors.Window
        Me.txt_complemento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_complemento.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_complemento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_complemento.Location = New System.Drawing.Point(116, 184)
        Me.txt_complemento.MaxLength = 40
        Me.txt_complemento.Name = "txt_complemento"
        Me.txt_complemento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_complemento.Size = New System.Drawing.Size(329, 22)
        Me.txt_complemento.TabIndex = 23
        Me.txt_complemento.Text = ""
        '
        'txt_numero_documento
        '
        Me.txt_numero_documento.AcceptsReturn = True
        Me.txt_numero_documento.AutoSize = False
        Me.txt_numero_documento.BackColor = System.Drawing.SystemColors.Window
        Me.txt_numero_documento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_numero_documento.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_numero_documento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_numero_documento.Location = New System.Drawing.Point(116, 136)
        Me.txt_numero_documento.MaxLength = 10
        Me.txt_numero_documento.Name = "txt_numero_documento"
        Me.txt_numero_documento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_numero_documento.Size = New System.Drawing.Size(69, 22)
        Me.txt_numero_documento.TabIndex = 19
        Me.txt_numero_documento.Text = ""
        '
        'cbo_conta
        '
        Me.cbo_conta.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_conta.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_conta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_conta.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_conta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_conta.Location = New System.Drawing.Point(116, 160)
        Me.cbo_conta.Name = "cbo_conta"
        Me.cbo_conta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_conta.Size = New System.Drawing.Size(329, 22)
        Me.cbo_conta.TabIndex = 21
        '
        'txt_registro
        '
        Me.txt_registro.AcceptsReturn = True
        Me.txt_registro.AutoSize = False
        Me.txt_registro.BackColor = System.Drawing.SystemColors.Window
        Me.txt_registro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_registro.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_registro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_registro.Location = New System.Drawing.Point(116, 16)
        Me.txt_registro.MaxLength = 6
        Me.txt_registro.Name = "txt_registro"
        Me.txt_registro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_registro.Size = New System.Drawing.Size(45, 22)
        Me.txt_registro.TabIndex = 2
        Me.txt_registro.Text = ""
        '
        'lbl_total
        '
        Me.lbl_total.BackColor = System.Drawing.Color.White
        Me.lbl_total.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_total.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_total.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_total.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_total.Location = New System.Drawing.Point(372, 124)
        Me.lbl_total.Name = "lbl_total"
        Me.lbl_total.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_total.Size = New System.Drawing.Size(73, 22)
        Me.lbl_total.TabIndex = 25
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(332, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(33, 22)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Total"
        '
        '_Label3_7
        '
        Me._Label3_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_7, CType(7, Short))
        Me._Label3_7.Location = New System.Drawing.Point(8, 64)
        Me._Label3_7.Name = "_Label3_7"
        Me._Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_7.Size = New System.Drawing.Size(105, 22)
        Me._Label3_7.TabIndex = 10
        Me._Label3_7.Text = "&Tipo do movimento"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(296, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(105, 22)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Número da &Ilha"
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_6, CType(6, Short))
        Me._Label3_6.Location = New System.Drawing.Point(284, 40)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(121, 22)
        Me._Label3_6.TabIndex = 8
        Me._Label3_6.Text = "&Período"
        '
        'lbl_data_digitacao
        '
        Me.lbl_data_digitacao.BackColor = System.Drawing.Color.White
        Me.lbl_data_digitacao.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_data_digitacao.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_data_digitacao.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_data_digitacao.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_data_digitacao.Location = New System.Drawing.Point(372, 16)
        Me.lbl_data_digitacao.Name = "lbl_data_digitacao"
        Me.lbl_data_digitacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_data_digitacao.Size = New System.Drawing.Size(73, 22)
        Me.lbl_data_digitacao.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(264, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 22)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Data da Digitação"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(105, 22)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "&Valor da Despesa"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(105, 22)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "&Data do Movimento"
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(8, 88)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(105, 22)
        Me._Label3_0.TabIndex = 14
        Me._Label3_0.Text = "&Fornecedor"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 22)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Co&mplemento"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 136)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(105, 22)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "&Número Documento"
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(8, 16)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(105, 22)
        Me._Label3_2.TabIndex = 1
        Me._Label3_2.Text = "Número do Registro"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(8, 160)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(105, 22)
        Me._Label3_1.TabIndex = 20
        Me._Label3_1.Text = "Cont&a"
        '
        'grpbMove
        '
        Me.grpbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbMove.BackColor = System.Drawing.SystemColors.Control
        Me.grpbMove.Controls.Add(Me.btnPrimeiro)
        Me.grpbMove.Controls.Add(Me.btnUltimo)
        Me.grpbMove.Controls.Add(Me.btnAnterior)
        Me.grpbMove.Controls.Add(Me.btnProximo)
        Me.grpbMove.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpbMove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbMove.Location = New System.Drawing.Point(316, 216)
        Me.grpbMove.Name = "grpbMove"
        Me.grpbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbMove.Size = New System.Drawing.Size(145, 65)
        Me.grpbMove.TabIndex = 31
        Me.grpbMove.TabStop = False
        '
        'MovimentoDespesa
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(469, 286)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.grpbDados)
        Me.Controls.Add(Me.grpbMove)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(150, 102)
        Me.Name = "MovimentoDespesa"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Movimento de Despesas"
        Me.grpbDados.ResumeLayout(False)
        Me.grpbMove.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cboIlha As System.Windows.Forms.ComboBox
    Public WithEvents cbo_periodo As System.Windows.Forms.ComboBox
    Public WithEvents cmd_data_e As System.Windows.Forms.Button
    Public WithEvents txt_valor As System.Windows.Forms.TextBox
    Public WithEvents txt_complemento As System.Windows.Forms.TextBox
    Public WithEvents txt_numero_documento As System.Windows.Forms.TextBox
    Public WithEvents cbo_conta As System.Windows.Forms.ComboBox
    Public WithEvents txt_registro As System.Windows.Forms.TextBox
    Public WithEvents lbl_total As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents _Label3_7 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents _Label3_6 As System.Windows.Forms.Label
    Public WithEvents lbl_data_digitacao As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents cboFornecedor As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
    Public WithEvents cboTipoMovimento As System.Windows.Forms.ComboBox
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents grpbDados As System.Windows.Forms.GroupBox
    Public WithEvents grpbMove As System.Windows.Forms.GroupBox
    Public WithEvents txtData As System.Windows.Forms.TextBox
#End Region
End Class
