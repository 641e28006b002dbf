<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MovimentoFinanceiroDiverso
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents dgDados As System.Windows.Forms.DataGrid
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents grbDados As System.Windows.Forms.GroupBox
    Friend WithEvents lblNomeLancPadrao As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Public WithEvents _Label3_4 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents lblData As System.Windows.Forms.Label
    Public WithEvents grbMove As System.Windows.Forms.GroupBox
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Public WithEvents txtDocumento As System.Windows.Forms.TextBox
    Public WithEvents lblDocumento As System.Windows.Forms.Label
    Public WithEvents txtComplemento As System.Windows.Forms.TextBox
    Public WithEvents lblComplemento As System.Windows.Forms.Label
    Friend WithEvents lblCodigoLancFinanceiro As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoFinanceiroDiverso))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.btnNovo = New System.Windows.Forms.Button
    Me.btnAlterar = New System.Windows.Forms.Button
    Me.btnExcluir = New System.Windows.Forms.Button
    Me.btnSair = New System.Windows.Forms.Button
    Me.btnPrimeiro = New System.Windows.Forms.Button
    Me.btnUltimo = New System.Windows.Forms.Button
    Me.btnAnterior = New System.Windows.Forms.Button
    Me.btnProximo = New System.Windows.Forms.Button
    Me.btnOk = New System.Windows.Forms.Button
    Me.btnCancelar = New System.Windows.Forms.Button
    Me.btnPesquisa = New System.Windows.Forms.Button
    Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
    Me.dgDados = New System.Windows.Forms.DataGrid
    Me.grbDados = New System.Windows.Forms.GroupBox
    Me.txtComplemento = New System.Windows.Forms.TextBox
    Me.lblComplemento = New System.Windows.Forms.Label
    Me.txtDocumento = New System.Windows.Forms.TextBox
    Me.lblDocumento = New System.Windows.Forms.Label
    Me.txtValor = New System.Windows.Forms.TextBox
    Me.Label4 = New System.Windows.Forms.Label
    Me.lblNomeLancPadrao = New System.Windows.Forms.Label
    Me.lblCodigoLancFinanceiro = New System.Windows.Forms.Label
    Me.lblData = New System.Windows.Forms.Label
    Me._Label3_4 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.lblTotal = New System.Windows.Forms.Label
    Me.grbMove = New System.Windows.Forms.GroupBox
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grbDados.SuspendLayout()
    Me.grbMove.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnNovo
    '
    Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
    Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
    Me.btnNovo.Location = New System.Drawing.Point(8, 420)
    Me.btnNovo.Name = "btnNovo"
    Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnNovo.Size = New System.Drawing.Size(53, 57)
    Me.btnNovo.TabIndex = 13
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
    Me.btnAlterar.Location = New System.Drawing.Point(68, 420)
    Me.btnAlterar.Name = "btnAlterar"
    Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
    Me.btnAlterar.TabIndex = 14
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
    Me.btnExcluir.Location = New System.Drawing.Point(128, 420)
    Me.btnExcluir.Name = "btnExcluir"
    Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
    Me.btnExcluir.TabIndex = 15
    Me.btnExcluir.Text = "&Excluir"
    Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
    '
    'btnSair
    '
    Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnSair.BackColor = System.Drawing.SystemColors.Control
    Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
    Me.btnSair.Location = New System.Drawing.Point(248, 420)
    Me.btnSair.Name = "btnSair"
    Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnSair.Size = New System.Drawing.Size(53, 57)
    Me.btnSair.TabIndex = 17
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
    Me.btnPrimeiro.TabIndex = 34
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
    Me.btnUltimo.TabIndex = 37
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
    Me.btnAnterior.TabIndex = 35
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
    Me.btnProximo.TabIndex = 36
    Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
    '
    'btnOk
    '
    Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnOk.BackColor = System.Drawing.SystemColors.Control
    Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
    Me.btnOk.Location = New System.Drawing.Point(412, 420)
    Me.btnOk.Name = "btnOk"
    Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.btnOk.Size = New System.Drawing.Size(53, 57)
    Me.btnOk.TabIndex = 19
    Me.btnOk.Text = "&Ok"
    Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
    '
    'btnCancelar
    '
    Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
    Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
    Me.btnCancelar.Location = New System.Drawing.Point(472, 420)
    Me.btnCancelar.Name = "btnCancelar"
    Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
    Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
    Me.btnCancelar.TabIndex = 20
    Me.btnCancelar.Text = "&Cancelar"
    Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
    '
    'btnPesquisa
    '
    Me.btnPesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
    Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
    Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
    Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
    Me.btnPesquisa.Location = New System.Drawing.Point(188, 420)
    Me.btnPesquisa.Name = "btnPesquisa"
    Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
    Me.btnPesquisa.TabIndex = 16
    Me.btnPesquisa.Text = "&Pesq."
    Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.ToolTip1.SetToolTip(Me.btnPesquisa, "Pesquisa um registro específico.")
    '
    'dgDados
    '
    Me.dgDados.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.dgDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.dgDados.CaptionVisible = False
    Me.dgDados.DataMember = ""
    Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
    Me.dgDados.Location = New System.Drawing.Point(8, 168)
    Me.dgDados.Name = "dgDados"
    Me.dgDados.ReadOnly = True
    Me.dgDados.Size = New System.Drawing.Size(520, 228)
    Me.dgDados.TabIndex = 12
    '
    'grbDados
    '
    Me.grbDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grbDados.Controls.Add(Me.txtComplemento)
    Me.grbDados.Controls.Add(Me.lblComplemento)
    Me.grbDados.Controls.Add(Me.txtDocumento)
    Me.grbDados.Controls.Add(Me.lblDocumento)
    Me.grbDados.Controls.Add(Me.txtValor)
    Me.grbDados.Controls.Add(Me.Label4)
    Me.grbDados.Controls.Add(Me.lblNomeLancPadrao)
    Me.grbDados.Controls.Add(Me.lblCodigoLancFinanceiro)
    Me.grbDados.Controls.Add(Me.lblData)
    Me.grbDados.Controls.Add(Me._Label3_4)
    Me.grbDados.Controls.Add(Me.Label2)
    Me.grbDados.Location = New System.Drawing.Point(8, 4)
    Me.grbDados.Name = "grbDados"
    Me.grbDados.Size = New System.Drawing.Size(520, 160)
    Me.grbDados.TabIndex = 0
    Me.grbDados.TabStop = False
    '
    'txtComplemento
    '
    Me.txtComplemento.AcceptsReturn = True
    Me.txtComplemento.AutoSize = False
    Me.txtComplemento.BackColor = System.Drawing.SystemColors.Window
    Me.txtComplemento.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtComplemento.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtComplemento.Location = New System.Drawing.Point(136, 128)
    Me.txtComplemento.MaxLength = 40
    Me.txtComplemento.Name = "txtComplemento"
    Me.txtComplemento.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtComplemento.Size = New System.Drawing.Size(376, 23)
    Me.txtComplemento.TabIndex = 15
    Me.txtComplemento.Text = ""
    '
    'lblComplemento
    '
    Me.lblComplemento.BackColor = System.Drawing.SystemColors.Control
    Me.lblComplemento.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblComplemento.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblComplemento.Location = New System.Drawing.Point(8, 128)
    Me.lblComplemento.Name = "lblComplemento"
    Me.lblComplemento.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblComplemento.Size = New System.Drawing.Size(121, 23)
    Me.lblComplemento.TabIndex = 14
    Me.lblComplemento.Text = "Complemento"
    '
    'txtDocumento
    '
    Me.txtDocumento.AcceptsReturn = True
    Me.txtDocumento.AutoSize = False
    Me.txtDocumento.BackColor = System.Drawing.SystemColors.Window
    Me.txtDocumento.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtDocumento.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtDocumento.Location = New System.Drawing.Point(416, 100)
    Me.txtDocumento.MaxLength = 10
    Me.txtDocumento.Name = "txtDocumento"
    Me.txtDocumento.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtDocumento.Size = New System.Drawing.Size(96, 23)
    Me.txtDocumento.TabIndex = 13
    Me.txtDocumento.Text = ""
    '
    'lblDocumento
    '
    Me.lblDocumento.BackColor = System.Drawing.SystemColors.Control
    Me.lblDocumento.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDocumento.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblDocumento.Location = New System.Drawing.Point(288, 100)
    Me.lblDocumento.Name = "lblDocumento"
    Me.lblDocumento.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDocumento.Size = New System.Drawing.Size(121, 23)
    Me.lblDocumento.TabIndex = 12
    Me.lblDocumento.Text = "Número Documento"
    '
    'txtValor
    '
    Me.txtValor.AcceptsReturn = True
    Me.txtValor.AutoSize = False
    Me.txtValor.BackColor = System.Drawing.SystemColors.Window
    Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtValor.Location = New System.Drawing.Point(136, 100)
    Me.txtValor.MaxLength = 10
    Me.txtValor.Name = "txtValor"
    Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtValor.Size = New System.Drawing.Size(73, 23)
    Me.txtValor.TabIndex = 11
    Me.txtValor.Text = ""
    Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label4
    '
    Me.Label4.BackColor = System.Drawing.SystemColors.Control
    Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label4.Location = New System.Drawing.Point(8, 100)
    Me.Label4.Name = "Label4"
    Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label4.Size = New System.Drawing.Size(121, 23)
    Me.Label4.TabIndex = 10
    Me.Label4.Text = "&Valor"
    '
    'lblNomeLancPadrao
    '
    Me.lblNomeLancPadrao.BackColor = System.Drawing.Color.White
    Me.lblNomeLancPadrao.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblNomeLancPadrao.Location = New System.Drawing.Point(176, 72)
    Me.lblNomeLancPadrao.Name = "lblNomeLancPadrao"
    Me.lblNomeLancPadrao.Size = New System.Drawing.Size(336, 23)
    Me.lblNomeLancPadrao.TabIndex = 9
    Me.lblNomeLancPadrao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblCodigoLancFinanceiro
    '
    Me.lblCodigoLancFinanceiro.BackColor = System.Drawing.Color.White
    Me.lblCodigoLancFinanceiro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblCodigoLancFinanceiro.Location = New System.Drawing.Point(136, 72)
    Me.lblCodigoLancFinanceiro.Name = "lblCodigoLancFinanceiro"
    Me.lblCodigoLancFinanceiro.Size = New System.Drawing.Size(32, 23)
    Me.lblCodigoLancFinanceiro.TabIndex = 8
    Me.lblCodigoLancFinanceiro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'lblData
    '
    Me.lblData.BackColor = System.Drawing.Color.White
    Me.lblData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblData.Location = New System.Drawing.Point(136, 16)
    Me.lblData.Name = "lblData"
    Me.lblData.Size = New System.Drawing.Size(72, 23)
    Me.lblData.TabIndex = 2
    Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    '_Label3_4
    '
    Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
    Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
    Me._Label3_4.Location = New System.Drawing.Point(8, 16)
    Me._Label3_4.Name = "_Label3_4"
    Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label3_4.Size = New System.Drawing.Size(121, 23)
    Me._Label3_4.TabIndex = 1
    Me._Label3_4.Text = "Data do Movimento"
    '
    'Label2
    '
    Me.Label2.BackColor = System.Drawing.SystemColors.Control
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(8, 72)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(121, 23)
    Me.Label2.TabIndex = 7
    Me.Label2.Text = "Financeiro Padrão"
    '
    'lblTotal
    '
    Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblTotal.BackColor = System.Drawing.Color.White
    Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.lblTotal.Location = New System.Drawing.Point(264, 396)
    Me.lblTotal.Name = "lblTotal"
    Me.lblTotal.Size = New System.Drawing.Size(70, 23)
    Me.lblTotal.TabIndex = 37
    Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'grbMove
    '
    Me.grbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.grbMove.BackColor = System.Drawing.SystemColors.Control
    Me.grbMove.Controls.Add(Me.btnPrimeiro)
    Me.grbMove.Controls.Add(Me.btnUltimo)
    Me.grbMove.Controls.Add(Me.btnAnterior)
    Me.grbMove.Controls.Add(Me.btnProximo)
    Me.grbMove.ForeColor = System.Drawing.SystemColors.ControlText
    Me.grbMove.Location = New System.Drawing.Point(380, 412)
    Me.grbMove.Name = "grbMove"
    Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.grbMove.Size = New System.Drawing.Size(145, 65)
    Me.grbMove.TabIndex = 18
    Me.grbMove.TabStop = False
    '
    'MovimentoFinanceiroDiverso
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(536, 486)
    Me.Controls.Add(Me.btnPesquisa)
    Me.Controls.Add(Me.grbMove)
    Me.Controls.Add(Me.btnOk)
    Me.Controls.Add(Me.btnCancelar)
    Me.Controls.Add(Me.lblTotal)
    Me.Controls.Add(Me.grbDados)
    Me.Controls.Add(Me.btnNovo)
    Me.Controls.Add(Me.btnAlterar)
    Me.Controls.Add(Me.btnExcluir)
    Me.Controls.Add(Me.btnSair)
    Me.Controls.Add(Me.dgDados)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(11, 19)
    Me.Name = "MovimentoFinanceiroDiverso"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Movimento Financeiro Diversos"
    CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grbDados.ResumeLayout(False)
    Me.grbMove.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
End Class
