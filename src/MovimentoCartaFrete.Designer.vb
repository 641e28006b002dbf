Partial Class MovimentoCartaFrete
    Inherits sgp_cadastro.BaseMovimento

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public WithEvents cboCliente As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
    Public WithEvents cboTipoMovimento As System.Windows.Forms.ComboBox
    Public WithEvents cboPeriodo As System.Windows.Forms.ComboBox
    Public WithEvents txtCodigoCliente As System.Windows.Forms.TextBox
    Public WithEvents txtNumero As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtData As System.Windows.Forms.TextBox
    Public WithEvents txtValorCarta As System.Windows.Forms.TextBox
    Public WithEvents txtValorAbastecimento As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtValorTrocoEscritorio As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtValorTrocoPista As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents txtValorTrocoCheque As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtNumeroContaCheque As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtNomeProprietario As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtVeiculo As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtData = New System.Windows.Forms.TextBox
        Me.cboCliente = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
        Me.cboTipoMovimento = New System.Windows.Forms.ComboBox
        Me.cboPeriodo = New System.Windows.Forms.ComboBox
        Me.txtValorCarta = New System.Windows.Forms.TextBox
        Me.txtCodigoCliente = New System.Windows.Forms.TextBox
        Me.txtNumero = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtValorAbastecimento = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtValorTrocoEscritorio = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtValorTrocoPista = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtValorTrocoCheque = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtNumeroContaCheque = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtNomeProprietario = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtVeiculo = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.grbDados.SuspendLayout()
        Me.btnPesquisar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPesquisar.Location = New System.Drawing.Point(188, 205)
        Me.btnPesquisar.Name = "btnPesquisar"
        Me.btnPesquisar.TabIndex = 27
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(396, 205)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 34
        Me.grbDados.Controls.Add(Me.txtVeiculo)
        Me.grbDados.Controls.Add(Me.Label12)
        Me.grbDados.Controls.Add(Me.txtNomeProprietario)
        Me.grbDados.Controls.Add(Me.Label11)
        Me.grbDados.Controls.Add(Me.txtNumeroContaCheque)
        Me.grbDados.Controls.Add(Me.Label9)
        Me.grbDados.Controls.Add(Me.txtValorTrocoCheque)
        Me.grbDados.Controls.Add(Me.Label10)
        Me.grbDados.Controls.Add(Me.txtValorTrocoEscritorio)
        Me.grbDados.Controls.Add(Me.Label3)
        Me.grbDados.Controls.Add(Me.txtValorTrocoPista)
        Me.grbDados.Controls.Add(Me.Label8)
        Me.grbDados.Controls.Add(Me.txtValorAbastecimento)
        Me.grbDados.Controls.Add(Me.Label1)
        Me.grbDados.Controls.Add(Me.txtData)
        Me.grbDados.Controls.Add(Me.cboCliente)
        Me.grbDados.Controls.Add(Me.cboTipoMovimento)
        Me.grbDados.Controls.Add(Me.cboPeriodo)
        Me.grbDados.Controls.Add(Me.txtValorCarta)
        Me.grbDados.Controls.Add(Me.txtCodigoCliente)
        Me.grbDados.Controls.Add(Me.txtNumero)
        Me.grbDados.Controls.Add(Me.Label7)
        Me.grbDados.Controls.Add(Me.Label6)
        Me.grbDados.Controls.Add(Me._Label3_1)
        Me.grbDados.Controls.Add(Me.Label4)
        Me.grbDados.Controls.Add(Me.Label5)
        Me.grbDados.Controls.Add(Me.Label2)
        Me.grbDados.Name = "grbDados"
        Me.grbDados.Size = New System.Drawing.Size(512, 284)
        Me.grbDados.TabIndex = 0
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.Location = New System.Drawing.Point(8, 205)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.TabIndex = 24
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(456, 205)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.TabIndex = 35
        Me.btnPrimeiro.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPrimeiro.Name = "btnPrimeiro"
        Me.btnPrimeiro.TabIndex = 30
        Me.btnUltimo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnUltimo.Name = "btnUltimo"
        Me.btnUltimo.TabIndex = 33
        Me.btnAnterior.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.TabIndex = 31
        Me.btnProximo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnProximo.Name = "btnProximo"
        Me.btnProximo.TabIndex = 32
        Me.grbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbMove.Location = New System.Drawing.Point(368, 200)
        Me.grbMove.Name = "grbMove"
        Me.grbMove.TabIndex = 29
        Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAlterar.Location = New System.Drawing.Point(68, 205)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.TabIndex = 25
        Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcluir.Location = New System.Drawing.Point(128, 205)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.TabIndex = 26
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.Location = New System.Drawing.Point(248, 205)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.TabIndex = 28
        Me.txtData.Location = New System.Drawing.Point(128, 16)
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(92, 20)
        Me.txtData.TabIndex = 2
        Me.txtData.Text = ""
        Me.cboCliente.BackColor = System.Drawing.SystemColors.Window
        Me.cboCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.cboCliente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCliente.Location = New System.Drawing.Point(172, 112)
        Me.cboCliente.Name = "cboCliente"
        Me.cboCliente.Size = New System.Drawing.Size(272, 21)
        Me.cboCliente.TabIndex = 11
        Me.cboTipoMovimento.BackColor = System.Drawing.SystemColors.Window
        Me.cboTipoMovimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoMovimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTipoMovimento.Location = New System.Drawing.Point(128, 64)
        Me.cboTipoMovimento.Name = "cboTipoMovimento"
        Me.cboTipoMovimento.Size = New System.Drawing.Size(272, 21)
        Me.cboTipoMovimento.TabIndex = 6
        Me.cboPeriodo.BackColor = System.Drawing.SystemColors.Window
        Me.cboPeriodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPeriodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriodo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPeriodo.Location = New System.Drawing.Point(128, 40)
        Me.cboPeriodo.Name = "cboPeriodo"
        Me.cboPeriodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPeriodo.Size = New System.Drawing.Size(33, 21)
        Me.cboPeriodo.TabIndex = 4
        Me.txtValorCarta.AcceptsReturn = True
        Me.txtValorCarta.AutoSize = False
        Me.txtValorCarta.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorCarta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorCarta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorCarta.Location = New System.Drawing.Point(128, 184)
        Me.txtValorCarta.MaxLength = 13
        Me.txtValorCarta.Name = "txtValorCarta"
        Me.txtValorCarta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorCarta.Size = New System.Drawing.Size(73, 19)
        Me.txtValorCarta.TabIndex = 17
        Me.txtValorCarta.Text = ""
        Me.txtCodigoCliente.AcceptsReturn = True
        Me.txtCodigoCliente.AutoSize = False
        Me.txtCodigoCliente.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoCliente.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoCliente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoCliente.Location = New System.Drawing.Point(128, 112)
        Me.txtCodigoCliente.MaxLength = 4
        Me.txtCodigoCliente.Name = "txtCodigoCliente"
        Me.txtCodigoCliente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoCliente.Size = New System.Drawing.Size(33, 19)
        Me.txtCodigoCliente.TabIndex = 10
        Me.txtCodigoCliente.Text = ""
        Me.txtNumero.AcceptsReturn = True
        Me.txtNumero.AutoSize = False
        Me.txtNumero.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumero.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumero.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumero.Location = New System.Drawing.Point(128, 88)
        Me.txtNumero.MaxLength = 10
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumero.Size = New System.Drawing.Size(73, 19)
        Me.txtNumero.TabIndex = 8
        Me.txtNumero.Text = ""
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(120, 17)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "&Valor da Carta"
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(120, 17)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "&Período"
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_1.Location = New System.Drawing.Point(8, 88)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(120, 17)
        Me._Label3_1.TabIndex = 7
        Me._Label3_1.Text = "&Número Documento"
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(120, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "&Tipo do Movimento"
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(120, 17)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "&Data"
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(120, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "C&liente"
        Me.txtValorAbastecimento.AcceptsReturn = True
        Me.txtValorAbastecimento.AutoSize = False
        Me.txtValorAbastecimento.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorAbastecimento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorAbastecimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorAbastecimento.Location = New System.Drawing.Point(408, 184)
        Me.txtValorAbastecimento.MaxLength = 13
        Me.txtValorAbastecimento.Name = "txtValorAbastecimento"
        Me.txtValorAbastecimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorAbastecimento.Size = New System.Drawing.Size(73, 19)
        Me.txtValorAbastecimento.TabIndex = 19
        Me.txtValorAbastecimento.Text = ""
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(252, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(156, 17)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "&Valor do abastecimento"
        Me.txtValorTrocoEscritorio.AcceptsReturn = True
        Me.txtValorTrocoEscritorio.AutoSize = False
        Me.txtValorTrocoEscritorio.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorTrocoEscritorio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorTrocoEscritorio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorTrocoEscritorio.Location = New System.Drawing.Point(408, 208)
        Me.txtValorTrocoEscritorio.MaxLength = 13
        Me.txtValorTrocoEscritorio.Name = "txtValorTrocoEscritorio"
        Me.txtValorTrocoEscritorio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorTrocoEscritorio.Size = New System.Drawing.Size(73, 19)
        Me.txtValorTrocoEscritorio.TabIndex = 23
        Me.txtValorTrocoEscritorio.Text = ""
        Me.txtValorTrocoEscritorio.Visible = False
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(252, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(156, 17)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "&Valor do troco no escritório"
        Me.Label3.Visible = False
        Me.txtValorTrocoPista.AcceptsReturn = True
        Me.txtValorTrocoPista.AutoSize = False
        Me.txtValorTrocoPista.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorTrocoPista.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorTrocoPista.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorTrocoPista.Location = New System.Drawing.Point(128, 208)
        Me.txtValorTrocoPista.MaxLength = 13
        Me.txtValorTrocoPista.Name = "txtValorTrocoPista"
        Me.txtValorTrocoPista.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorTrocoPista.Size = New System.Drawing.Size(73, 19)
        Me.txtValorTrocoPista.TabIndex = 21
        Me.txtValorTrocoPista.Text = ""
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 208)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(120, 17)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "&Valor do troco Dinheiro"
        Me.txtValorTrocoCheque.AcceptsReturn = True
        Me.txtValorTrocoCheque.AutoSize = False
        Me.txtValorTrocoCheque.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorTrocoCheque.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorTrocoCheque.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorTrocoCheque.Location = New System.Drawing.Point(128, 232)
        Me.txtValorTrocoCheque.MaxLength = 13
        Me.txtValorTrocoCheque.Name = "txtValorTrocoCheque"
        Me.txtValorTrocoCheque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorTrocoCheque.Size = New System.Drawing.Size(73, 19)
        Me.txtValorTrocoCheque.TabIndex = 25
        Me.txtValorTrocoCheque.Text = ""
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 232)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(120, 17)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "&Valor troco em Cheque"
        Me.txtNumeroContaCheque.AcceptsReturn = True
        Me.txtNumeroContaCheque.AutoSize = False
        Me.txtNumeroContaCheque.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroContaCheque.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroContaCheque.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumeroContaCheque.Location = New System.Drawing.Point(128, 256)
        Me.txtNumeroContaCheque.MaxLength = 10
        Me.txtNumeroContaCheque.Name = "txtNumeroContaCheque"
        Me.txtNumeroContaCheque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumeroContaCheque.Size = New System.Drawing.Size(60, 19)
        Me.txtNumeroContaCheque.TabIndex = 27
        Me.txtNumeroContaCheque.Text = ""
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 256)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(120, 17)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "&Numero do Cheque"
        Me.txtNomeProprietario.AcceptsReturn = True
        Me.txtNomeProprietario.AutoSize = False
        Me.txtNomeProprietario.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeProprietario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeProprietario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeProprietario.Location = New System.Drawing.Point(128, 136)
        Me.txtNomeProprietario.MaxLength = 40
        Me.txtNomeProprietario.Name = "txtNomeProprietario"
        Me.txtNomeProprietario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeProprietario.Size = New System.Drawing.Size(268, 19)
        Me.txtNomeProprietario.TabIndex = 13
        Me.txtNomeProprietario.Text = ""
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 136)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(120, 17)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "&Nome do Proprietário"
        Me.txtVeiculo.AcceptsReturn = True
        Me.txtVeiculo.AutoSize = False
        Me.txtVeiculo.BackColor = System.Drawing.SystemColors.Window
        Me.txtVeiculo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVeiculo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVeiculo.Location = New System.Drawing.Point(128, 160)
        Me.txtVeiculo.MaxLength = 30
        Me.txtVeiculo.Name = "txtVeiculo"
        Me.txtVeiculo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVeiculo.Size = New System.Drawing.Size(188, 19)
        Me.txtVeiculo.TabIndex = 15
        Me.txtVeiculo.Text = ""
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(120, 17)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "&Veículo / Placa"
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 354)
        Me.Name = "MovimentoCartaFrete"
        Me.Text = "Movimentação de Carta Frete"
        Me.grbDados.ResumeLayout(False)

    End Sub
End Class
