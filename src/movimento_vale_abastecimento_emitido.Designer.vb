Option Strict Off
Option Explicit On

Partial Friend Class movimento_vale_abastecimento_emitido
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'This call is required by the Windows Form Designer.
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents txtMotorista As System.Windows.Forms.TextBox
    Friend WithEvents txtEmitenteOrigem As System.Windows.Forms.TextBox
    Friend WithEvents txtNominal As System.Windows.Forms.TextBox
    Public WithEvents cboPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents txtNumeroOrigem As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtValorOrigem As System.Windows.Forms.TextBox
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents cboDocumentoOrigem As System.Windows.Forms.ComboBox
    Friend WithEvents grpbOrigemDocumento As System.Windows.Forms.GroupBox
    Public WithEvents Label_3 As System.Windows.Forms.Label
    Public WithEvents txtCodigoFuncionario As System.Windows.Forms.TextBox
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents txtNumero As System.Windows.Forms.TextBox
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Public WithEvents cboTipoMovimento As System.Windows.Forms.ComboBox
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents txtVeiculo As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents cboIlha As System.Windows.Forms.ComboBox
    Public WithEvents cboFuncionario As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDataEmissao As System.Windows.Forms.TextBox
    Public WithEvents txtPlacaLetra As System.Windows.Forms.TextBox
    Public WithEvents txtPlacaNumero As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents grbMove As System.Windows.Forms.GroupBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents grbDados As System.Windows.Forms.GroupBox
    Public ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(movimento_vale_abastecimento_emitido))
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
        Me.grbDados = New System.Windows.Forms.GroupBox
        Me.grpbOrigemDocumento = New System.Windows.Forms.GroupBox
        Me.txtPlacaNumero = New System.Windows.Forms.TextBox
        Me.txtVeiculo = New System.Windows.Forms.TextBox
        Me.txtPlacaLetra = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtNominal = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtMotorista = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtEmitenteOrigem = New System.Windows.Forms.TextBox
        Me.txtNumeroOrigem = New System.Windows.Forms.TextBox
        Me.txtValorOrigem = New System.Windows.Forms.TextBox
        Me.cboDocumentoOrigem = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboIlha = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtDataEmissao = New System.Windows.Forms.TextBox
        Me.cboFuncionario = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
        Me.cboTipoMovimento = New System.Windows.Forms.ComboBox
        Me.txtCodigoFuncionario = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboPeriodo = New System.Windows.Forms.ComboBox
        Me.txtValor = New System.Windows.Forms.TextBox
        Me.txtNumero = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label_3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.grbMove = New System.Windows.Forms.GroupBox
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.grbDados.SuspendLayout()
        Me.grpbOrigemDocumento.SuspendLayout()
        Me.grbMove.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(4, 295)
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
        Me.btnAlterar.Location = New System.Drawing.Point(64, 295)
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
        Me.btnExcluir.Location = New System.Drawing.Point(124, 295)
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
        Me.btnPesquisa.Location = New System.Drawing.Point(184, 295)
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
        Me.btnSair.Location = New System.Drawing.Point(244, 295)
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
        Me.btnCancelar.Location = New System.Drawing.Point(607, 295)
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
        Me.btnOk.Location = New System.Drawing.Point(547, 295)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 35
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
        '
        'grbDados
        '
        Me.grbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbDados.BackColor = System.Drawing.SystemColors.Control
        Me.grbDados.Controls.Add(Me.grpbOrigemDocumento)
        Me.grbDados.Controls.Add(Me.cboIlha)
        Me.grbDados.Controls.Add(Me.Label8)
        Me.grbDados.Controls.Add(Me.txtDataEmissao)
        Me.grbDados.Controls.Add(Me.cboFuncionario)
        Me.grbDados.Controls.Add(Me.cboTipoMovimento)
        Me.grbDados.Controls.Add(Me.txtCodigoFuncionario)
        Me.grbDados.Controls.Add(Me.Label1)
        Me.grbDados.Controls.Add(Me.cboPeriodo)
        Me.grbDados.Controls.Add(Me.txtValor)
        Me.grbDados.Controls.Add(Me.txtNumero)
        Me.grbDados.Controls.Add(Me.Label7)
        Me.grbDados.Controls.Add(Me.Label6)
        Me.grbDados.Controls.Add(Me.Label_3)
        Me.grbDados.Controls.Add(Me.Label4)
        Me.grbDados.Controls.Add(Me.Label5)
        Me.grbDados.Enabled = False
        Me.grbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbDados.Location = New System.Drawing.Point(4, 5)
        Me.grbDados.Name = "grbDados"
        Me.grbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbDados.Size = New System.Drawing.Size(656, 284)
        Me.grbDados.TabIndex = 0
        Me.grbDados.TabStop = False
        Me.grbDados.Text = "Dados do Vale Abastecimento EMITIDO"
        '
        'grpbOrigemDocumento
        '
        Me.grpbOrigemDocumento.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbOrigemDocumento.Controls.Add(Me.txtPlacaNumero)
        Me.grpbOrigemDocumento.Controls.Add(Me.txtVeiculo)
        Me.grpbOrigemDocumento.Controls.Add(Me.txtPlacaLetra)
        Me.grpbOrigemDocumento.Controls.Add(Me.Label14)
        Me.grpbOrigemDocumento.Controls.Add(Me.Label15)
        Me.grpbOrigemDocumento.Controls.Add(Me.txtNominal)
        Me.grpbOrigemDocumento.Controls.Add(Me.Label9)
        Me.grpbOrigemDocumento.Controls.Add(Me.txtMotorista)
        Me.grpbOrigemDocumento.Controls.Add(Me.Label13)
        Me.grpbOrigemDocumento.Controls.Add(Me.txtEmitenteOrigem)
        Me.grpbOrigemDocumento.Controls.Add(Me.txtNumeroOrigem)
        Me.grpbOrigemDocumento.Controls.Add(Me.txtValorOrigem)
        Me.grpbOrigemDocumento.Controls.Add(Me.cboDocumentoOrigem)
        Me.grpbOrigemDocumento.Controls.Add(Me.Label10)
        Me.grpbOrigemDocumento.Controls.Add(Me.Label11)
        Me.grpbOrigemDocumento.Controls.Add(Me.Label12)
        Me.grpbOrigemDocumento.Controls.Add(Me.Label2)
        Me.grpbOrigemDocumento.Location = New System.Drawing.Point(4, 116)
        Me.grpbOrigemDocumento.Name = "grpbOrigemDocumento"
        Me.grpbOrigemDocumento.Size = New System.Drawing.Size(648, 164)
        Me.grpbOrigemDocumento.TabIndex = 16
        Me.grpbOrigemDocumento.TabStop = False
        Me.grpbOrigemDocumento.Text = "Identificação do Documento de Origem"
        '
        'txtPlacaNumero
        '
        Me.txtPlacaNumero.AcceptsReturn = True
        Me.txtPlacaNumero.AutoSize = False
        Me.txtPlacaNumero.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlacaNumero.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlacaNumero.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlacaNumero.Location = New System.Drawing.Point(604, 136)
        Me.txtPlacaNumero.MaxLength = 4
        Me.txtPlacaNumero.Name = "txtPlacaNumero"
        Me.txtPlacaNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlacaNumero.Size = New System.Drawing.Size(36, 21)
        Me.txtPlacaNumero.TabIndex = 33
        Me.txtPlacaNumero.Text = ""
        '
        'txtVeiculo
        '
        Me.txtVeiculo.BackColor = System.Drawing.Color.White
        Me.txtVeiculo.Location = New System.Drawing.Point(172, 136)
        Me.txtVeiculo.MaxLength = 20
        Me.txtVeiculo.Name = "txtVeiculo"
        Me.txtVeiculo.Size = New System.Drawing.Size(180, 20)
        Me.txtVeiculo.TabIndex = 30
        Me.txtVeiculo.Text = ""
        '
        'txtPlacaLetra
        '
        Me.txtPlacaLetra.AcceptsReturn = True
        Me.txtPlacaLetra.AutoSize = False
        Me.txtPlacaLetra.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlacaLetra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlacaLetra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlacaLetra.Location = New System.Drawing.Point(568, 136)
        Me.txtPlacaLetra.MaxLength = 3
        Me.txtPlacaLetra.Name = "txtPlacaLetra"
        Me.txtPlacaLetra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlacaLetra.Size = New System.Drawing.Size(36, 21)
        Me.txtPlacaLetra.TabIndex = 32
        Me.txtPlacaLetra.Text = ""
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(452, 136)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(110, 21)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "Placa do Veículo"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(4, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(164, 21)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "Nome do Veículo"
        '
        'txtNominal
        '
        Me.txtNominal.BackColor = System.Drawing.Color.White
        Me.txtNominal.Location = New System.Drawing.Point(172, 112)
        Me.txtNominal.MaxLength = 40
        Me.txtNominal.Name = "txtNominal"
        Me.txtNominal.Size = New System.Drawing.Size(344, 20)
        Me.txtNominal.TabIndex = 28
        Me.txtNominal.Text = ""
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(4, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(164, 21)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Nominal à"
        '
        'txtMotorista
        '
        Me.txtMotorista.BackColor = System.Drawing.Color.White
        Me.txtMotorista.Location = New System.Drawing.Point(172, 88)
        Me.txtMotorista.MaxLength = 40
        Me.txtMotorista.Name = "txtMotorista"
        Me.txtMotorista.Size = New System.Drawing.Size(344, 20)
        Me.txtMotorista.TabIndex = 26
        Me.txtMotorista.Text = ""
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(4, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(164, 21)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Nome do Motorista"
        '
        'txtEmitenteOrigem
        '
        Me.txtEmitenteOrigem.BackColor = System.Drawing.Color.White
        Me.txtEmitenteOrigem.Location = New System.Drawing.Point(172, 64)
        Me.txtEmitenteOrigem.MaxLength = 40
        Me.txtEmitenteOrigem.Name = "txtEmitenteOrigem"
        Me.txtEmitenteOrigem.Size = New System.Drawing.Size(344, 20)
        Me.txtEmitenteOrigem.TabIndex = 24
        Me.txtEmitenteOrigem.Text = ""
        '
        'txtNumeroOrigem
        '
        Me.txtNumeroOrigem.BackColor = System.Drawing.Color.White
        Me.txtNumeroOrigem.Location = New System.Drawing.Point(172, 40)
        Me.txtNumeroOrigem.MaxLength = 10
        Me.txtNumeroOrigem.Name = "txtNumeroOrigem"
        Me.txtNumeroOrigem.Size = New System.Drawing.Size(92, 20)
        Me.txtNumeroOrigem.TabIndex = 20
        Me.txtNumeroOrigem.Text = ""
        '
        'txtValorOrigem
        '
        Me.txtValorOrigem.AcceptsReturn = True
        Me.txtValorOrigem.AutoSize = False
        Me.txtValorOrigem.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorOrigem.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorOrigem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorOrigem.Location = New System.Drawing.Point(568, 40)
        Me.txtValorOrigem.MaxLength = 13
        Me.txtValorOrigem.Name = "txtValorOrigem"
        Me.txtValorOrigem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorOrigem.Size = New System.Drawing.Size(73, 21)
        Me.txtValorOrigem.TabIndex = 22
        Me.txtValorOrigem.Text = ""
        '
        'cboDocumentoOrigem
        '
        Me.cboDocumentoOrigem.BackColor = System.Drawing.SystemColors.Window
        Me.cboDocumentoOrigem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDocumentoOrigem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDocumentoOrigem.Location = New System.Drawing.Point(172, 16)
        Me.cboDocumentoOrigem.Name = "cboDocumentoOrigem"
        Me.cboDocumentoOrigem.Size = New System.Drawing.Size(262, 21)
        Me.cboDocumentoOrigem.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(384, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(176, 21)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Valor do Documento de Origem"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(4, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(164, 21)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Nome do Emitente"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(4, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(164, 21)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "Número do documento"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(4, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(164, 21)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Tipo de documento"
        '
        'cboIlha
        '
        Me.cboIlha.BackColor = System.Drawing.SystemColors.Window
        Me.cboIlha.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIlha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIlha.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboIlha.Location = New System.Drawing.Point(568, 40)
        Me.cboIlha.Name = "cboIlha"
        Me.cboIlha.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIlha.Size = New System.Drawing.Size(40, 21)
        Me.cboIlha.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(452, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(110, 21)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Il&ha"
        '
        'txtDataEmissao
        '
        Me.txtDataEmissao.BackColor = System.Drawing.Color.White
        Me.txtDataEmissao.Location = New System.Drawing.Point(176, 16)
        Me.txtDataEmissao.MaxLength = 10
        Me.txtDataEmissao.Name = "txtDataEmissao"
        Me.txtDataEmissao.Size = New System.Drawing.Size(92, 20)
        Me.txtDataEmissao.TabIndex = 2
        Me.txtDataEmissao.Text = ""
        '
        'cboFuncionario
        '
        Me.cboFuncionario.BackColor = System.Drawing.Color.White
        Me.cboFuncionario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFuncionario.Location = New System.Drawing.Point(216, 88)
        Me.cboFuncionario.Name = "cboFuncionario"
        Me.cboFuncionario.Size = New System.Drawing.Size(272, 21)
        Me.cboFuncionario.TabIndex = 15
        '
        'cboTipoMovimento
        '
        Me.cboTipoMovimento.BackColor = System.Drawing.SystemColors.Window
        Me.cboTipoMovimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoMovimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTipoMovimento.Location = New System.Drawing.Point(176, 40)
        Me.cboTipoMovimento.Name = "cboTipoMovimento"
        Me.cboTipoMovimento.Size = New System.Drawing.Size(262, 21)
        Me.cboTipoMovimento.TabIndex = 6
        '
        'txtCodigoFuncionario
        '
        Me.txtCodigoFuncionario.AcceptsReturn = True
        Me.txtCodigoFuncionario.AutoSize = False
        Me.txtCodigoFuncionario.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoFuncionario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoFuncionario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoFuncionario.Location = New System.Drawing.Point(176, 88)
        Me.txtCodigoFuncionario.MaxLength = 4
        Me.txtCodigoFuncionario.Name = "txtCodigoFuncionario"
        Me.txtCodigoFuncionario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoFuncionario.Size = New System.Drawing.Size(33, 21)
        Me.txtCodigoFuncionario.TabIndex = 14
        Me.txtCodigoFuncionario.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(164, 21)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "&Funcionário"
        '
        'cboPeriodo
        '
        Me.cboPeriodo.BackColor = System.Drawing.SystemColors.Window
        Me.cboPeriodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPeriodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriodo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPeriodo.Location = New System.Drawing.Point(568, 16)
        Me.cboPeriodo.Name = "cboPeriodo"
        Me.cboPeriodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPeriodo.Size = New System.Drawing.Size(33, 21)
        Me.cboPeriodo.TabIndex = 4
        '
        'txtValor
        '
        Me.txtValor.AcceptsReturn = True
        Me.txtValor.AutoSize = False
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValor.Location = New System.Drawing.Point(568, 64)
        Me.txtValor.MaxLength = 13
        Me.txtValor.Name = "txtValor"
        Me.txtValor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValor.Size = New System.Drawing.Size(73, 21)
        Me.txtValor.TabIndex = 12
        Me.txtValor.Text = ""
        '
        'txtNumero
        '
        Me.txtNumero.AcceptsReturn = True
        Me.txtNumero.AutoSize = False
        Me.txtNumero.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumero.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumero.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumero.Location = New System.Drawing.Point(176, 64)
        Me.txtNumero.MaxLength = 13
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumero.Size = New System.Drawing.Size(73, 21)
        Me.txtNumero.TabIndex = 10
        Me.txtNumero.Text = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(452, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(110, 21)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "&Valor do Vale"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(452, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(110, 21)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "&Período"
        '
        'Label_3
        '
        Me.Label_3.BackColor = System.Drawing.SystemColors.Control
        Me.Label_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me.Label_3, CType(1, Short))
        Me.Label_3.Location = New System.Drawing.Point(8, 64)
        Me.Label_3.Name = "Label_3"
        Me.Label_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label_3.Size = New System.Drawing.Size(164, 21)
        Me.Label_3.TabIndex = 9
        Me.Label_3.Text = "&Número Documento"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(164, 21)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "&Tipo do Movimento"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(164, 21)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "&Data de Emissão"
        '
        'grbMove
        '
        Me.grbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbMove.BackColor = System.Drawing.SystemColors.Control
        Me.grbMove.Controls.Add(Me.btnProximo)
        Me.grbMove.Controls.Add(Me.btnAnterior)
        Me.grbMove.Controls.Add(Me.btnUltimo)
        Me.grbMove.Controls.Add(Me.btnPrimeiro)
        Me.grbMove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbMove.Location = New System.Drawing.Point(515, 287)
        Me.grbMove.Name = "grbMove"
        Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbMove.Size = New System.Drawing.Size(145, 65)
        Me.grbMove.TabIndex = 42
        Me.grbMove.TabStop = False
        '
        'movimento_vale_abastecimento_emitido
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(664, 358)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grbDados)
        Me.Controls.Add(Me.grbMove)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(8, 129)
        Me.Name = "movimento_vale_abastecimento_emitido"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Movimento de Vale Abastecimento Emitido"
        Me.grbDados.ResumeLayout(False)
        Me.grpbOrigemDocumento.ResumeLayout(False)
        Me.grbMove.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
