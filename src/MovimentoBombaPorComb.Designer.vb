<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class MovimentoBombaPorComb
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf MovimentoBombaPorComb_KeyDown
    End Sub
    'Form overrides dispose to clean up the component list.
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
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents _Label3_6 As System.Windows.Forms.Label
    Public WithEvents _Label3_4 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoBombaPorComb))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnPesquisa = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grbMove = New System.Windows.Forms.GroupBox
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.grbDados = New System.Windows.Forms.GroupBox
        Me.cboCombustivel = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTotalValor = New System.Windows.Forms.Label
        Me.lblTotalQtd = New System.Windows.Forms.Label
        Me.chkSubCaixa = New System.Windows.Forms.CheckBox
        Me.cboIlha = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtData = New System.Windows.Forms.TextBox
        Me.cboPeriodo = New System.Windows.Forms.ComboBox
        Me.txtNumeroSubCaixa = New System.Windows.Forms.TextBox
        Me._Label3_6 = New System.Windows.Forms.Label
        Me._Label3_4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dgDados = New DataGridTeste
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn4 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn5 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn6 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn7 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn8 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkVerificaEncerrante = New System.Windows.Forms.CheckBox
        Me.grbMove.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbDados.SuspendLayout()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.btnPrimeiro.TabIndex = 19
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
        Me.btnUltimo.TabIndex = 22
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
        Me.btnAnterior.TabIndex = 20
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
        Me.btnProximo.TabIndex = 21
        Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnProximo, "Vai para o próximo registro.")
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(8, 373)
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
        Me.btnAlterar.Location = New System.Drawing.Point(68, 373)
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
        Me.btnExcluir.Location = New System.Drawing.Point(128, 373)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 15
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
        Me.btnPesquisa.Location = New System.Drawing.Point(188, 373)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
        Me.btnPesquisa.TabIndex = 16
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
        Me.btnSair.Location = New System.Drawing.Point(248, 373)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 17
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(605, 373)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 12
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
        Me.btnOk.Location = New System.Drawing.Point(545, 373)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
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
        Me.grbMove.Location = New System.Drawing.Point(513, 366)
        Me.grbMove.Name = "grbMove"
        Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbMove.Size = New System.Drawing.Size(145, 65)
        Me.grbMove.TabIndex = 18
        Me.grbMove.TabStop = False
        '
        'grbDados
        '
        Me.grbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbDados.Controls.Add(Me.Label4)
        Me.grbDados.Controls.Add(Me.lblTotalValor)
        Me.grbDados.Controls.Add(Me.lblTotalQtd)
        Me.grbDados.Controls.Add(Me.chkSubCaixa)
        Me.grbDados.Controls.Add(Me.cboIlha)
        Me.grbDados.Controls.Add(Me.Label1)
        Me.grbDados.Controls.Add(Me.txtData)
        Me.grbDados.Controls.Add(Me.cboPeriodo)
        Me.grbDados.Controls.Add(Me.txtNumeroSubCaixa)
        Me.grbDados.Controls.Add(Me._Label3_6)
        Me.grbDados.Controls.Add(Me._Label3_4)
        Me.grbDados.Controls.Add(Me.Label2)
        Me.grbDados.Controls.Add(Me.dgDados)
        Me.grbDados.Enabled = False
        Me.grbDados.Location = New System.Drawing.Point(8, 32)
        Me.grbDados.Name = "grbDados"
        Me.grbDados.Size = New System.Drawing.Size(651, 336)
        Me.grbDados.TabIndex = 0
        Me.grbDados.TabStop = False
        '
        'cboCombustivel
        '
        Me.cboCombustivel.BackColor = System.Drawing.SystemColors.Window
        Me.cboCombustivel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCombustivel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCombustivel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCombustivel.Location = New System.Drawing.Point(148, 8)
        Me.cboCombustivel.Name = "cboCombustivel"
        Me.cboCombustivel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCombustivel.Size = New System.Drawing.Size(436, 21)
        Me.cboCombustivel.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(20, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(124, 21)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Com&bustível"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(380, 312)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 20)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Total"
        '
        'lblTotalValor
        '
        Me.lblTotalValor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalValor.BackColor = System.Drawing.Color.White
        Me.lblTotalValor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalValor.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalValor.Location = New System.Drawing.Point(507, 309)
        Me.lblTotalValor.Name = "lblTotalValor"
        Me.lblTotalValor.Size = New System.Drawing.Size(78, 23)
        Me.lblTotalValor.TabIndex = 25
        Me.lblTotalValor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalQtd
        '
        Me.lblTotalQtd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalQtd.BackColor = System.Drawing.Color.White
        Me.lblTotalQtd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalQtd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalQtd.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalQtd.Location = New System.Drawing.Point(427, 309)
        Me.lblTotalQtd.Name = "lblTotalQtd"
        Me.lblTotalQtd.Size = New System.Drawing.Size(78, 23)
        Me.lblTotalQtd.TabIndex = 24
        Me.lblTotalQtd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSubCaixa
        '
        Me.chkSubCaixa.Location = New System.Drawing.Point(468, 40)
        Me.chkSubCaixa.Name = "chkSubCaixa"
        Me.chkSubCaixa.Size = New System.Drawing.Size(64, 24)
        Me.chkSubCaixa.TabIndex = 10
        Me.chkSubCaixa.Text = "Número"
        '
        'cboIlha
        '
        Me.cboIlha.BackColor = System.Drawing.SystemColors.Window
        Me.cboIlha.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIlha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIlha.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboIlha.Location = New System.Drawing.Point(140, 40)
        Me.cboIlha.Name = "cboIlha"
        Me.cboIlha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIlha.Size = New System.Drawing.Size(33, 21)
        Me.cboIlha.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 21)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "&Número da Ilha"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtData
        '
        Me.txtData.BackColor = System.Drawing.Color.White
        Me.txtData.Location = New System.Drawing.Point(140, 16)
        Me.txtData.MaxLength = 10
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(92, 20)
        Me.txtData.TabIndex = 2
        Me.txtData.Text = ""
        '
        'cboPeriodo
        '
        Me.cboPeriodo.BackColor = System.Drawing.SystemColors.Window
        Me.cboPeriodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPeriodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriodo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPeriodo.Location = New System.Drawing.Point(468, 16)
        Me.cboPeriodo.Name = "cboPeriodo"
        Me.cboPeriodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPeriodo.Size = New System.Drawing.Size(33, 21)
        Me.cboPeriodo.TabIndex = 4
        '
        'txtNumeroSubCaixa
        '
        Me.txtNumeroSubCaixa.AcceptsReturn = True
        Me.txtNumeroSubCaixa.AutoSize = False
        Me.txtNumeroSubCaixa.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroSubCaixa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroSubCaixa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumeroSubCaixa.Location = New System.Drawing.Point(536, 44)
        Me.txtNumeroSubCaixa.MaxLength = 3
        Me.txtNumeroSubCaixa.Name = "txtNumeroSubCaixa"
        Me.txtNumeroSubCaixa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumeroSubCaixa.Size = New System.Drawing.Size(36, 19)
        Me.txtNumeroSubCaixa.TabIndex = 11
        Me.txtNumeroSubCaixa.Text = ""
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_6.Location = New System.Drawing.Point(396, 16)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(68, 21)
        Me._Label3_6.TabIndex = 3
        Me._Label3_6.Text = "&Período"
        Me._Label3_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_Label3_4
        '
        Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_4.Location = New System.Drawing.Point(10, 14)
        Me._Label3_4.Name = "_Label3_4"
        Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_4.Size = New System.Drawing.Size(126, 21)
        Me._Label3_4.TabIndex = 1
        Me._Label3_4.Text = "&Data do Movimento"
        Me._Label3_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(396, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(68, 21)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "SubCaixa"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.dgDados.Location = New System.Drawing.Point(8, 68)
        Me.dgDados.Name = "dgDados"
        Me.dgDados.Size = New System.Drawing.Size(636, 240)
        Me.dgDados.TabIndex = 12
        Me.dgDados.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.dgDados
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "Movimento_Nota_Abastecimento"
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Data"
        Me.DataGridTextBoxColumn1.MappingName = "Data do Abastecimento"
        Me.DataGridTextBoxColumn1.Width = 70
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Per."
        Me.DataGridTextBoxColumn2.MappingName = "Periodo"
        Me.DataGridTextBoxColumn2.Width = 25
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Tipo Mov."
        Me.DataGridTextBoxColumn3.MappingName = "Tipo do Movimento"
        Me.DataGridTextBoxColumn3.Width = 55
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "Cod. Cliente"
        Me.DataGridTextBoxColumn4.MappingName = "Codigo do Cliente"
        Me.DataGridTextBoxColumn4.Width = 70
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Format = ""
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "Razão Social"
        Me.DataGridTextBoxColumn5.MappingName = "Razao Social"
        Me.DataGridTextBoxColumn5.Width = 170
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Format = ""
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Nome do Produto"
        Me.DataGridTextBoxColumn6.MappingName = "NomeProduto"
        Me.DataGridTextBoxColumn6.Width = 170
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn7.Format = "#.00"
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Valor Total"
        Me.DataGridTextBoxColumn7.MappingName = "Valor Total"
        Me.DataGridTextBoxColumn7.Width = 65
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Nome do Conveniado"
        Me.DataGridTextBoxColumn8.MappingName = "NomeConveniado"
        Me.DataGridTextBoxColumn8.Width = 150
        '
        'Timer1
        '
        '
        'chkVerificaEncerrante
        '
        Me.chkVerificaEncerrante.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkVerificaEncerrante.Location = New System.Drawing.Point(312, 384)
        Me.chkVerificaEncerrante.Name = "chkVerificaEncerrante"
        Me.chkVerificaEncerrante.Size = New System.Drawing.Size(196, 16)
        Me.chkVerificaEncerrante.TabIndex = 19
        Me.chkVerificaEncerrante.Text = "Verifica Encerrante"
        '
        'MovimentoBombaPorComb
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 438)
        Me.Controls.Add(Me.chkVerificaEncerrante)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grbDados)
        Me.Controls.Add(Me.grbMove)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.cboCombustivel)
        Me.Controls.Add(Me.Label5)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(11, 19)
        Me.Name = "MovimentoBombaPorComb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Movimento de Bomba/Bico por Combustível"
        Me.grbMove.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbDados.ResumeLayout(False)
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgDados As DataGridTeste
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents cboPeriodo As System.Windows.Forms.ComboBox
    Public WithEvents cboIlha As System.Windows.Forms.ComboBox
    Friend WithEvents lblTotalQtd As System.Windows.Forms.Label
    Public WithEvents txtNumeroSubCaixa As System.Windows.Forms.TextBox
    Friend WithEvents chkSubCaixa As System.Windows.Forms.CheckBox
    Friend WithEvents lblTotalValor As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents cboCombustivel As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Friend WithEvents DataGridTextBoxColumn8 As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents grbDados As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTextBoxColumn7 As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents grbMove As System.Windows.Forms.GroupBox
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents DataGridTextBoxColumn6 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn5 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn4 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents chkVerificaEncerrante As System.Windows.Forms.CheckBox
#End Region
End Class
