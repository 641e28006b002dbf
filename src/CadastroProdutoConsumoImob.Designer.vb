<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CadastroProdutoConsumoImob
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public WithEvents txt_codigo_barra As System.Windows.Forms.TextBox
    Public WithEvents txt_unidade As System.Windows.Forms.TextBox
    Public WithEvents txt_codigo As System.Windows.Forms.TextBox
    Public WithEvents txt_nome As System.Windows.Forms.TextBox
    Public WithEvents txt_preco_custo As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents _Label3_6 As System.Windows.Forms.Label
    Public WithEvents _Label3_5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents cboGrupo As System.Windows.Forms.ComboBox
    Public WithEvents cboSubGrupo As System.Windows.Forms.ComboBox
    Public WithEvents cboAliquota As System.Windows.Forms.ComboBox
    Public WithEvents grpbDados As System.Windows.Forms.GroupBox
    Friend WithEvents grpbCodigo As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents grpbMove As System.Windows.Forms.GroupBox
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents txtCodigoNCM As System.Windows.Forms.TextBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents cboTipoProduto As System.Windows.Forms.ComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents cboServico As System.Windows.Forms.ComboBox
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CadastroProdutoConsumoImob))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnPesquisa = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grpbDados = New System.Windows.Forms.GroupBox
        Me.cboServico = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboTipoProduto = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCodigoNCM = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cboAliquota = New System.Windows.Forms.ComboBox
        Me.cboSubGrupo = New System.Windows.Forms.ComboBox
        Me.cboGrupo = New System.Windows.Forms.ComboBox
        Me.txt_unidade = New System.Windows.Forms.TextBox
        Me.txt_nome = New System.Windows.Forms.TextBox
        Me.txt_preco_custo = New System.Windows.Forms.TextBox
        Me._Label3_6 = New System.Windows.Forms.Label
        Me._Label3_5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_codigo_barra = New System.Windows.Forms.TextBox
        Me.txt_codigo = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me.grpbMove = New System.Windows.Forms.GroupBox
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.grpbCodigo = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grpbDados.SuspendLayout()
        Me.grpbMove.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpbCodigo.SuspendLayout()
        Me.TabControl1.SuspendLayout()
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
        Me.btnNovo.Location = New System.Drawing.Point(4, 319)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(53, 57)
        Me.btnNovo.TabIndex = 37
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
        Me.btnAlterar.Location = New System.Drawing.Point(64, 319)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
        Me.btnAlterar.TabIndex = 38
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
        Me.btnExcluir.Location = New System.Drawing.Point(124, 319)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 39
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
        Me.btnPesquisa.Location = New System.Drawing.Point(184, 319)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
        Me.btnPesquisa.TabIndex = 40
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
        Me.btnSair.Location = New System.Drawing.Point(244, 319)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 41
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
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
        Me.btnProximo.TabIndex = 45
        Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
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
        Me.btnAnterior.TabIndex = 44
        Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAnterior, "Vai para o registro anterior.")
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
        Me.btnUltimo.TabIndex = 46
        Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnUltimo, "Vai para o último registro.")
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
        Me.btnPrimeiro.TabIndex = 43
        Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnPrimeiro, "Vai para o primeiro registro.")
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(415, 319)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 36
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
        Me.btnOk.Location = New System.Drawing.Point(355, 319)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 35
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
        Me.grpbDados.Controls.Add(Me.cboServico)
        Me.grpbDados.Controls.Add(Me.Label5)
        Me.grpbDados.Controls.Add(Me.cboTipoProduto)
        Me.grpbDados.Controls.Add(Me.Label1)
        Me.grpbDados.Controls.Add(Me.txtCodigoNCM)
        Me.grpbDados.Controls.Add(Me.Label19)
        Me.grpbDados.Controls.Add(Me.cboAliquota)
        Me.grpbDados.Controls.Add(Me.cboSubGrupo)
        Me.grpbDados.Controls.Add(Me.cboGrupo)
        Me.grpbDados.Controls.Add(Me.txt_unidade)
        Me.grpbDados.Controls.Add(Me.txt_nome)
        Me.grpbDados.Controls.Add(Me.txt_preco_custo)
        Me.grpbDados.Controls.Add(Me._Label3_6)
        Me.grpbDados.Controls.Add(Me._Label3_5)
        Me.grpbDados.Controls.Add(Me.Label6)
        Me.grpbDados.Controls.Add(Me._Label3_1)
        Me.grpbDados.Controls.Add(Me.Label4)
        Me.grpbDados.Controls.Add(Me.Label2)
        Me.grpbDados.Enabled = False
        Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbDados.Location = New System.Drawing.Point(4, 4)
        Me.grpbDados.Name = "grpbDados"
        Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbDados.Size = New System.Drawing.Size(452, 236)
        Me.grpbDados.TabIndex = 5
        Me.grpbDados.TabStop = False
        '
        'cboServico
        '
        Me.cboServico.BackColor = System.Drawing.SystemColors.Window
        Me.cboServico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboServico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboServico.Location = New System.Drawing.Point(116, 212)
        Me.cboServico.Name = "cboServico"
        Me.cboServico.Size = New System.Drawing.Size(328, 21)
        Me.cboServico.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 212)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(105, 21)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Tipo de Servico"
        '
        'cboTipoProduto
        '
        Me.cboTipoProduto.BackColor = System.Drawing.SystemColors.Window
        Me.cboTipoProduto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoProduto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTipoProduto.Location = New System.Drawing.Point(116, 184)
        Me.cboTipoProduto.Name = "cboTipoProduto"
        Me.cboTipoProduto.Size = New System.Drawing.Size(328, 21)
        Me.cboTipoProduto.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 21)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "&Tipo de Produto"
        '
        'txtCodigoNCM
        '
        Me.txtCodigoNCM.AcceptsReturn = True
        Me.txtCodigoNCM.AutoSize = False
        Me.txtCodigoNCM.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoNCM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoNCM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoNCM.Location = New System.Drawing.Point(116, 160)
        Me.txtCodigoNCM.MaxLength = 20
        Me.txtCodigoNCM.Name = "txtCodigoNCM"
        Me.txtCodigoNCM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoNCM.Size = New System.Drawing.Size(176, 19)
        Me.txtCodigoNCM.TabIndex = 19
        Me.txtCodigoNCM.Text = ""
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 160)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(105, 21)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Codigo NCM"
        '
        'cboAliquota
        '
        Me.cboAliquota.BackColor = System.Drawing.SystemColors.Window
        Me.cboAliquota.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAliquota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAliquota.Location = New System.Drawing.Point(116, 112)
        Me.cboAliquota.Name = "cboAliquota"
        Me.cboAliquota.Size = New System.Drawing.Size(328, 21)
        Me.cboAliquota.TabIndex = 15
        '
        'cboSubGrupo
        '
        Me.cboSubGrupo.BackColor = System.Drawing.SystemColors.Window
        Me.cboSubGrupo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubGrupo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSubGrupo.Location = New System.Drawing.Point(116, 88)
        Me.cboSubGrupo.Name = "cboSubGrupo"
        Me.cboSubGrupo.Size = New System.Drawing.Size(328, 21)
        Me.cboSubGrupo.TabIndex = 13
        '
        'cboGrupo
        '
        Me.cboGrupo.BackColor = System.Drawing.SystemColors.Window
        Me.cboGrupo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGrupo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGrupo.Location = New System.Drawing.Point(116, 64)
        Me.cboGrupo.Name = "cboGrupo"
        Me.cboGrupo.Size = New System.Drawing.Size(328, 21)
        Me.cboGrupo.TabIndex = 11
        '
        'txt_unidade
        '
        Me.txt_unidade.AcceptsReturn = True
        Me.txt_unidade.AutoSize = False
        Me.txt_unidade.BackColor = System.Drawing.SystemColors.Window
        Me.txt_unidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_unidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_unidade.Location = New System.Drawing.Point(116, 40)
        Me.txt_unidade.MaxLength = 3
        Me.txt_unidade.Name = "txt_unidade"
        Me.txt_unidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_unidade.Size = New System.Drawing.Size(29, 19)
        Me.txt_unidade.TabIndex = 9
        Me.txt_unidade.Text = ""
        '
        'txt_nome
        '
        Me.txt_nome.AcceptsReturn = True
        Me.txt_nome.AutoSize = False
        Me.txt_nome.BackColor = System.Drawing.SystemColors.Window
        Me.txt_nome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_nome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_nome.Location = New System.Drawing.Point(116, 16)
        Me.txt_nome.MaxLength = 40
        Me.txt_nome.Name = "txt_nome"
        Me.txt_nome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_nome.Size = New System.Drawing.Size(329, 19)
        Me.txt_nome.TabIndex = 7
        Me.txt_nome.Text = ""
        '
        'txt_preco_custo
        '
        Me.txt_preco_custo.AcceptsReturn = True
        Me.txt_preco_custo.AutoSize = False
        Me.txt_preco_custo.BackColor = System.Drawing.SystemColors.Window
        Me.txt_preco_custo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_preco_custo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_preco_custo.Location = New System.Drawing.Point(116, 136)
        Me.txt_preco_custo.MaxLength = 13
        Me.txt_preco_custo.Name = "txt_preco_custo"
        Me.txt_preco_custo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_preco_custo.Size = New System.Drawing.Size(73, 19)
        Me.txt_preco_custo.TabIndex = 17
        Me.txt_preco_custo.Text = ""
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_6, CType(6, Short))
        Me._Label3_6.Location = New System.Drawing.Point(8, 88)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(105, 21)
        Me._Label3_6.TabIndex = 12
        Me._Label3_6.Text = "Sub-Grupo"
        '
        '_Label3_5
        '
        Me._Label3_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_5, CType(5, Short))
        Me._Label3_5.Location = New System.Drawing.Point(8, 112)
        Me._Label3_5.Name = "_Label3_5"
        Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_5.Size = New System.Drawing.Size(105, 21)
        Me._Label3_5.TabIndex = 14
        Me._Label3_5.Text = "Alíquo&ta"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(105, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "&Unidade"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(8, 64)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(105, 21)
        Me._Label3_1.TabIndex = 10
        Me._Label3_1.Text = "&Grupo"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(105, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "&Nome"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 21)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Preço de C&usto"
        '
        'txt_codigo_barra
        '
        Me.txt_codigo_barra.AcceptsReturn = True
        Me.txt_codigo_barra.AutoSize = False
        Me.txt_codigo_barra.BackColor = System.Drawing.SystemColors.Window
        Me.txt_codigo_barra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_codigo_barra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_codigo_barra.Location = New System.Drawing.Point(308, 12)
        Me.txt_codigo_barra.MaxLength = 18
        Me.txt_codigo_barra.Name = "txt_codigo_barra"
        Me.txt_codigo_barra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_codigo_barra.Size = New System.Drawing.Size(136, 20)
        Me.txt_codigo_barra.TabIndex = 4
        Me.txt_codigo_barra.Text = ""
        '
        'txt_codigo
        '
        Me.txt_codigo.AcceptsReturn = True
        Me.txt_codigo.AutoSize = False
        Me.txt_codigo.BackColor = System.Drawing.SystemColors.Window
        Me.txt_codigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_codigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_codigo.Location = New System.Drawing.Point(116, 12)
        Me.txt_codigo.MaxLength = 5
        Me.txt_codigo.Name = "txt_codigo"
        Me.txt_codigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_codigo.Size = New System.Drawing.Size(48, 20)
        Me.txt_codigo.TabIndex = 2
        Me.txt_codigo.Text = ""
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(212, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(89, 20)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Código de Barra"
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(4, 12)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(105, 20)
        Me._Label3_2.TabIndex = 1
        Me._Label3_2.Text = "Código do P&roduto"
        '
        'grpbMove
        '
        Me.grpbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbMove.BackColor = System.Drawing.SystemColors.Control
        Me.grpbMove.Controls.Add(Me.btnProximo)
        Me.grpbMove.Controls.Add(Me.btnAnterior)
        Me.grpbMove.Controls.Add(Me.btnUltimo)
        Me.grpbMove.Controls.Add(Me.btnPrimeiro)
        Me.grpbMove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbMove.Location = New System.Drawing.Point(323, 311)
        Me.grpbMove.Name = "grpbMove"
        Me.grpbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbMove.Size = New System.Drawing.Size(145, 65)
        Me.grpbMove.TabIndex = 42
        Me.grpbMove.TabStop = False
        '
        'grpbCodigo
        '
        Me.grpbCodigo.Controls.Add(Me.txt_codigo_barra)
        Me.grpbCodigo.Controls.Add(Me.txt_codigo)
        Me.grpbCodigo.Controls.Add(Me.Label9)
        Me.grpbCodigo.Controls.Add(Me._Label3_2)
        Me.grpbCodigo.Location = New System.Drawing.Point(4, 4)
        Me.grpbCodigo.Name = "grpbCodigo"
        Me.grpbCodigo.Size = New System.Drawing.Size(452, 40)
        Me.grpbCodigo.TabIndex = 0
        Me.grpbCodigo.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(4, 44)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(464, 268)
        Me.TabControl1.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpbDados)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(456, 242)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Dados Principal"
        '
        'CadastroProdutoConsumoImob
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(472, 382)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.grpbCodigo)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpbMove)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(8, 129)
        Me.Name = "CadastroProdutoConsumoImob"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro de Produtos (Consumo/Imobilizado)"
        Me.grpbDados.ResumeLayout(False)
        Me.grpbMove.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpbCodigo.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
