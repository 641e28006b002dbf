Partial Public Class MovimentoOrdemCompra
    Inherits System.Windows.Forms.Form

    'NOTE: O procedimento a seguir é requerido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoOrdemCompra))
        Me.grbMove = New System.Windows.Forms.GroupBox
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnPesquisa = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnImprimir = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grbDados = New System.Windows.Forms.GroupBox
        Me.txtDataVencimento6 = New System.Windows.Forms.TextBox
        Me.txtDataVencimento5 = New System.Windows.Forms.TextBox
        Me.txtDataVencimento4 = New System.Windows.Forms.TextBox
        Me.txtDataVencimento3 = New System.Windows.Forms.TextBox
        Me.txtDataVencimento2 = New System.Windows.Forms.TextBox
        Me.txtValorFreteTotal = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtValorFreteUnitario = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtObservacao = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtDataVencimento1 = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtValorTotal = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtValorUnitario = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtQuantidade = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtEmbalagem = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtUnidade = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboFornecedor = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
        Me.txtCodigoFornecedor = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtNumeroOrdem = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtNomeComprador = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNumeroNota = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtData = New System.Windows.Forms.TextBox
        Me.cboProduto = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
        Me.txtCodigoProduto = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNomeProduto = New System.Windows.Forms.TextBox
        Me.txtNomeFornecedor = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grbDados2 = New System.Windows.Forms.GroupBox
        Me.txtObservacaoPagamento = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtTaxas = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtJuros = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtDiasAtrazo = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtNumeroDuplicata = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtValorDuplicata = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtValorCarteira = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtCodigoBanco = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCodigoAgencia = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtContaCorrente = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtValorCheque = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNumeroCheque = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.grbMove.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grbDados.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grbDados2.SuspendLayout()
        Me.SuspendLayout()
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
        Me.grbMove.Location = New System.Drawing.Point(472, 376)
        Me.grbMove.Name = "grbMove"
        Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbMove.Size = New System.Drawing.Size(145, 65)
        Me.grbMove.TabIndex = 56
        Me.grbMove.TabStop = False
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
        Me.btnPrimeiro.TabIndex = 29
        Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.btnUltimo.TabIndex = 32
        Me.btnUltimo.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.btnAnterior.TabIndex = 30
        Me.btnAnterior.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        Me.btnProximo.TabIndex = 31
        Me.btnProximo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(308, 380)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 55
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnPesquisa
        '
        Me.btnPesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
        Me.btnPesquisa.Location = New System.Drawing.Point(188, 380)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
        Me.btnPesquisa.TabIndex = 54
        Me.btnPesquisa.Text = "&Pesq."
        Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnExcluir
        '
        Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
        Me.btnExcluir.Location = New System.Drawing.Point(128, 380)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 53
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnAlterar
        '
        Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
        Me.btnAlterar.Location = New System.Drawing.Point(68, 380)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
        Me.btnAlterar.TabIndex = 52
        Me.btnAlterar.Text = "&Alterar"
        Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(8, 380)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(53, 57)
        Me.btnNovo.TabIndex = 51
        Me.btnNovo.Text = "&Novo"
        Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(496, 380)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 57
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(560, 380)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 58
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnImprimir
        '
        Me.btnImprimir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.Location = New System.Drawing.Point(248, 380)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
        Me.btnImprimir.TabIndex = 55
        Me.btnImprimir.Text = "&Imp."
        Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(612, 372)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grbDados)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(604, 346)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Ordem de Compra"
        '
        'grbDados
        '
        Me.grbDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grbDados.Controls.Add(Me.txtDataVencimento6)
        Me.grbDados.Controls.Add(Me.txtDataVencimento5)
        Me.grbDados.Controls.Add(Me.txtDataVencimento4)
        Me.grbDados.Controls.Add(Me.txtDataVencimento3)
        Me.grbDados.Controls.Add(Me.txtDataVencimento2)
        Me.grbDados.Controls.Add(Me.txtValorFreteTotal)
        Me.grbDados.Controls.Add(Me.Label25)
        Me.grbDados.Controls.Add(Me.txtValorFreteUnitario)
        Me.grbDados.Controls.Add(Me.Label26)
        Me.grbDados.Controls.Add(Me.txtObservacao)
        Me.grbDados.Controls.Add(Me.Label19)
        Me.grbDados.Controls.Add(Me.txtDataVencimento1)
        Me.grbDados.Controls.Add(Me.Label18)
        Me.grbDados.Controls.Add(Me.txtValorTotal)
        Me.grbDados.Controls.Add(Me.Label17)
        Me.grbDados.Controls.Add(Me.txtValorUnitario)
        Me.grbDados.Controls.Add(Me.Label16)
        Me.grbDados.Controls.Add(Me.txtQuantidade)
        Me.grbDados.Controls.Add(Me.Label15)
        Me.grbDados.Controls.Add(Me.txtEmbalagem)
        Me.grbDados.Controls.Add(Me.Label6)
        Me.grbDados.Controls.Add(Me.txtUnidade)
        Me.grbDados.Controls.Add(Me.Label4)
        Me.grbDados.Controls.Add(Me.cboFornecedor)
        Me.grbDados.Controls.Add(Me.txtCodigoFornecedor)
        Me.grbDados.Controls.Add(Me.Label14)
        Me.grbDados.Controls.Add(Me.txtNumeroOrdem)
        Me.grbDados.Controls.Add(Me.Label13)
        Me.grbDados.Controls.Add(Me.txtNomeComprador)
        Me.grbDados.Controls.Add(Me.Label11)
        Me.grbDados.Controls.Add(Me.txtNumeroNota)
        Me.grbDados.Controls.Add(Me.Label9)
        Me.grbDados.Controls.Add(Me.txtData)
        Me.grbDados.Controls.Add(Me.cboProduto)
        Me.grbDados.Controls.Add(Me.txtCodigoProduto)
        Me.grbDados.Controls.Add(Me.Label5)
        Me.grbDados.Controls.Add(Me.Label2)
        Me.grbDados.Controls.Add(Me.txtNomeProduto)
        Me.grbDados.Controls.Add(Me.txtNomeFornecedor)
        Me.grbDados.Enabled = False
        Me.grbDados.Location = New System.Drawing.Point(8, 8)
        Me.grbDados.Name = "grbDados"
        Me.grbDados.Size = New System.Drawing.Size(592, 332)
        Me.grbDados.TabIndex = 1
        Me.grbDados.TabStop = False
        '
        'txtDataVencimento6
        '
        Me.txtDataVencimento6.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataVencimento6.Location = New System.Drawing.Point(328, 256)
        Me.txtDataVencimento6.MaxLength = 10
        Me.txtDataVencimento6.Name = "txtDataVencimento6"
        Me.txtDataVencimento6.Size = New System.Drawing.Size(92, 20)
        Me.txtDataVencimento6.TabIndex = 36
        Me.txtDataVencimento6.Text = ""
        '
        'txtDataVencimento5
        '
        Me.txtDataVencimento5.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataVencimento5.Location = New System.Drawing.Point(228, 256)
        Me.txtDataVencimento5.MaxLength = 10
        Me.txtDataVencimento5.Name = "txtDataVencimento5"
        Me.txtDataVencimento5.Size = New System.Drawing.Size(92, 20)
        Me.txtDataVencimento5.TabIndex = 35
        Me.txtDataVencimento5.Text = ""
        '
        'txtDataVencimento4
        '
        Me.txtDataVencimento4.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataVencimento4.Location = New System.Drawing.Point(128, 256)
        Me.txtDataVencimento4.MaxLength = 10
        Me.txtDataVencimento4.Name = "txtDataVencimento4"
        Me.txtDataVencimento4.Size = New System.Drawing.Size(92, 20)
        Me.txtDataVencimento4.TabIndex = 34
        Me.txtDataVencimento4.Text = ""
        '
        'txtDataVencimento3
        '
        Me.txtDataVencimento3.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataVencimento3.Location = New System.Drawing.Point(328, 232)
        Me.txtDataVencimento3.MaxLength = 10
        Me.txtDataVencimento3.Name = "txtDataVencimento3"
        Me.txtDataVencimento3.Size = New System.Drawing.Size(92, 20)
        Me.txtDataVencimento3.TabIndex = 33
        Me.txtDataVencimento3.Text = ""
        '
        'txtDataVencimento2
        '
        Me.txtDataVencimento2.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataVencimento2.Location = New System.Drawing.Point(228, 232)
        Me.txtDataVencimento2.MaxLength = 10
        Me.txtDataVencimento2.Name = "txtDataVencimento2"
        Me.txtDataVencimento2.Size = New System.Drawing.Size(92, 20)
        Me.txtDataVencimento2.TabIndex = 32
        Me.txtDataVencimento2.Text = ""
        '
        'txtValorFreteTotal
        '
        Me.txtValorFreteTotal.AcceptsReturn = True
        Me.txtValorFreteTotal.AutoSize = False
        Me.txtValorFreteTotal.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorFreteTotal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorFreteTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorFreteTotal.Location = New System.Drawing.Point(408, 184)
        Me.txtValorFreteTotal.MaxLength = 13
        Me.txtValorFreteTotal.Name = "txtValorFreteTotal"
        Me.txtValorFreteTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorFreteTotal.Size = New System.Drawing.Size(73, 19)
        Me.txtValorFreteTotal.TabIndex = 27
        Me.txtValorFreteTotal.Text = ""
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(288, 184)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(120, 17)
        Me.Label25.TabIndex = 26
        Me.Label25.Text = "&Valor Frete Total"
        '
        'txtValorFreteUnitario
        '
        Me.txtValorFreteUnitario.AcceptsReturn = True
        Me.txtValorFreteUnitario.AutoSize = False
        Me.txtValorFreteUnitario.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorFreteUnitario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorFreteUnitario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorFreteUnitario.Location = New System.Drawing.Point(128, 184)
        Me.txtValorFreteUnitario.MaxLength = 13
        Me.txtValorFreteUnitario.Name = "txtValorFreteUnitario"
        Me.txtValorFreteUnitario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorFreteUnitario.Size = New System.Drawing.Size(73, 19)
        Me.txtValorFreteUnitario.TabIndex = 25
        Me.txtValorFreteUnitario.Text = ""
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 184)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(120, 17)
        Me.Label26.TabIndex = 24
        Me.Label26.Text = "&Valor Frete Unitário"
        '
        'txtObservacao
        '
        Me.txtObservacao.AcceptsReturn = True
        Me.txtObservacao.AutoSize = False
        Me.txtObservacao.BackColor = System.Drawing.SystemColors.Window
        Me.txtObservacao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtObservacao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtObservacao.Location = New System.Drawing.Point(128, 304)
        Me.txtObservacao.MaxLength = 40
        Me.txtObservacao.Name = "txtObservacao"
        Me.txtObservacao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtObservacao.Size = New System.Drawing.Size(268, 19)
        Me.txtObservacao.TabIndex = 40
        Me.txtObservacao.Text = ""
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 304)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(120, 17)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "&Observação"
        '
        'txtDataVencimento1
        '
        Me.txtDataVencimento1.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataVencimento1.Location = New System.Drawing.Point(128, 232)
        Me.txtDataVencimento1.MaxLength = 10
        Me.txtDataVencimento1.Name = "txtDataVencimento1"
        Me.txtDataVencimento1.Size = New System.Drawing.Size(92, 20)
        Me.txtDataVencimento1.TabIndex = 31
        Me.txtDataVencimento1.Text = ""
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 232)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(120, 17)
        Me.Label18.TabIndex = 30
        Me.Label18.Text = "&Datas Vencimentos"
        '
        'txtValorTotal
        '
        Me.txtValorTotal.AcceptsReturn = True
        Me.txtValorTotal.AutoSize = False
        Me.txtValorTotal.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorTotal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorTotal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorTotal.Location = New System.Drawing.Point(408, 160)
        Me.txtValorTotal.MaxLength = 13
        Me.txtValorTotal.Name = "txtValorTotal"
        Me.txtValorTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorTotal.Size = New System.Drawing.Size(73, 19)
        Me.txtValorTotal.TabIndex = 23
        Me.txtValorTotal.Text = ""
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(288, 160)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(120, 17)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "&Valor Total"
        '
        'txtValorUnitario
        '
        Me.txtValorUnitario.AcceptsReturn = True
        Me.txtValorUnitario.AutoSize = False
        Me.txtValorUnitario.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorUnitario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtValorUnitario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtValorUnitario.Location = New System.Drawing.Point(128, 160)
        Me.txtValorUnitario.MaxLength = 13
        Me.txtValorUnitario.Name = "txtValorUnitario"
        Me.txtValorUnitario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtValorUnitario.Size = New System.Drawing.Size(73, 19)
        Me.txtValorUnitario.TabIndex = 21
        Me.txtValorUnitario.Text = ""
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 160)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(120, 17)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "&Valor Unitário"
        '
        'txtQuantidade
        '
        Me.txtQuantidade.AcceptsReturn = True
        Me.txtQuantidade.AutoSize = False
        Me.txtQuantidade.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuantidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuantidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQuantidade.Location = New System.Drawing.Point(128, 136)
        Me.txtQuantidade.MaxLength = 13
        Me.txtQuantidade.Name = "txtQuantidade"
        Me.txtQuantidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuantidade.Size = New System.Drawing.Size(73, 19)
        Me.txtQuantidade.TabIndex = 19
        Me.txtQuantidade.Text = ""
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(8, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(120, 17)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "&Quantidade"
        '
        'txtEmbalagem
        '
        Me.txtEmbalagem.AcceptsReturn = True
        Me.txtEmbalagem.AutoSize = False
        Me.txtEmbalagem.BackColor = System.Drawing.SystemColors.Window
        Me.txtEmbalagem.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmbalagem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmbalagem.Location = New System.Drawing.Point(408, 116)
        Me.txtEmbalagem.MaxLength = 20
        Me.txtEmbalagem.Name = "txtEmbalagem"
        Me.txtEmbalagem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmbalagem.Size = New System.Drawing.Size(176, 19)
        Me.txtEmbalagem.TabIndex = 17
        Me.txtEmbalagem.Text = ""
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(288, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(120, 17)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "&Embalagem"
        '
        'txtUnidade
        '
        Me.txtUnidade.AcceptsReturn = True
        Me.txtUnidade.AutoSize = False
        Me.txtUnidade.BackColor = System.Drawing.SystemColors.Window
        Me.txtUnidade.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUnidade.Location = New System.Drawing.Point(128, 112)
        Me.txtUnidade.MaxLength = 2
        Me.txtUnidade.Name = "txtUnidade"
        Me.txtUnidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnidade.Size = New System.Drawing.Size(24, 19)
        Me.txtUnidade.TabIndex = 15
        Me.txtUnidade.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(120, 17)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "&Unidade"
        '
        'cboFornecedor
        '
        Me.cboFornecedor.BackColor = System.Drawing.SystemColors.Window
        Me.cboFornecedor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFornecedor.Location = New System.Drawing.Point(172, 64)
        Me.cboFornecedor.Name = "cboFornecedor"
        Me.cboFornecedor.Size = New System.Drawing.Size(272, 21)
        Me.cboFornecedor.TabIndex = 8
        '
        'txtCodigoFornecedor
        '
        Me.txtCodigoFornecedor.AcceptsReturn = True
        Me.txtCodigoFornecedor.AutoSize = False
        Me.txtCodigoFornecedor.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoFornecedor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoFornecedor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoFornecedor.Location = New System.Drawing.Point(128, 64)
        Me.txtCodigoFornecedor.MaxLength = 4
        Me.txtCodigoFornecedor.Name = "txtCodigoFornecedor"
        Me.txtCodigoFornecedor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoFornecedor.Size = New System.Drawing.Size(33, 19)
        Me.txtCodigoFornecedor.TabIndex = 7
        Me.txtCodigoFornecedor.Text = ""
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(120, 17)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "&Fornecedor"
        '
        'txtNumeroOrdem
        '
        Me.txtNumeroOrdem.AcceptsReturn = True
        Me.txtNumeroOrdem.AutoSize = False
        Me.txtNumeroOrdem.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroOrdem.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroOrdem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumeroOrdem.Location = New System.Drawing.Point(128, 16)
        Me.txtNumeroOrdem.MaxLength = 10
        Me.txtNumeroOrdem.Name = "txtNumeroOrdem"
        Me.txtNumeroOrdem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumeroOrdem.Size = New System.Drawing.Size(60, 19)
        Me.txtNumeroOrdem.TabIndex = 3
        Me.txtNumeroOrdem.Text = ""
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(120, 17)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "&Numero da ordem"
        '
        'txtNomeComprador
        '
        Me.txtNomeComprador.AcceptsReturn = True
        Me.txtNomeComprador.AutoSize = False
        Me.txtNomeComprador.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeComprador.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeComprador.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeComprador.Location = New System.Drawing.Point(128, 280)
        Me.txtNomeComprador.MaxLength = 40
        Me.txtNomeComprador.Name = "txtNomeComprador"
        Me.txtNomeComprador.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeComprador.Size = New System.Drawing.Size(268, 19)
        Me.txtNomeComprador.TabIndex = 38
        Me.txtNomeComprador.Text = ""
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 280)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(120, 17)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "&Nome Comprador"
        '
        'txtNumeroNota
        '
        Me.txtNumeroNota.AcceptsReturn = True
        Me.txtNumeroNota.AutoSize = False
        Me.txtNumeroNota.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroNota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroNota.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumeroNota.Location = New System.Drawing.Point(128, 208)
        Me.txtNumeroNota.MaxLength = 6
        Me.txtNumeroNota.Name = "txtNumeroNota"
        Me.txtNumeroNota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumeroNota.Size = New System.Drawing.Size(60, 19)
        Me.txtNumeroNota.TabIndex = 29
        Me.txtNumeroNota.Text = ""
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 208)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(120, 17)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "&Numero da NF"
        '
        'txtData
        '
        Me.txtData.BackColor = System.Drawing.SystemColors.Window
        Me.txtData.Location = New System.Drawing.Point(128, 40)
        Me.txtData.MaxLength = 10
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(92, 20)
        Me.txtData.TabIndex = 5
        Me.txtData.Text = ""
        '
        'cboProduto
        '
        Me.cboProduto.BackColor = System.Drawing.SystemColors.Window
        Me.cboProduto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboProduto.Location = New System.Drawing.Point(172, 88)
        Me.cboProduto.Name = "cboProduto"
        Me.cboProduto.Size = New System.Drawing.Size(272, 21)
        Me.cboProduto.TabIndex = 12
        '
        'txtCodigoProduto
        '
        Me.txtCodigoProduto.AcceptsReturn = True
        Me.txtCodigoProduto.AutoSize = False
        Me.txtCodigoProduto.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoProduto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoProduto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoProduto.Location = New System.Drawing.Point(128, 88)
        Me.txtCodigoProduto.MaxLength = 4
        Me.txtCodigoProduto.Name = "txtCodigoProduto"
        Me.txtCodigoProduto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoProduto.Size = New System.Drawing.Size(33, 19)
        Me.txtCodigoProduto.TabIndex = 11
        Me.txtCodigoProduto.Text = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(120, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "&Data"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(120, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "&Produto"
        '
        'txtNomeProduto
        '
        Me.txtNomeProduto.AcceptsReturn = True
        Me.txtNomeProduto.AutoSize = False
        Me.txtNomeProduto.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeProduto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeProduto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeProduto.Location = New System.Drawing.Point(172, 88)
        Me.txtNomeProduto.MaxLength = 40
        Me.txtNomeProduto.Name = "txtNomeProduto"
        Me.txtNomeProduto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeProduto.Size = New System.Drawing.Size(270, 19)
        Me.txtNomeProduto.TabIndex = 13
        Me.txtNomeProduto.Text = ""
        '
        'txtNomeFornecedor
        '
        Me.txtNomeFornecedor.AcceptsReturn = True
        Me.txtNomeFornecedor.AutoSize = False
        Me.txtNomeFornecedor.BackColor = System.Drawing.SystemColors.Window
        Me.txtNomeFornecedor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNomeFornecedor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNomeFornecedor.Location = New System.Drawing.Point(172, 64)
        Me.txtNomeFornecedor.MaxLength = 40
        Me.txtNomeFornecedor.Name = "txtNomeFornecedor"
        Me.txtNomeFornecedor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNomeFornecedor.Size = New System.Drawing.Size(270, 19)
        Me.txtNomeFornecedor.TabIndex = 9
        Me.txtNomeFornecedor.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grbDados2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(604, 346)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Liberação de Pagamento"
        '
        'grbDados2
        '
        Me.grbDados2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grbDados2.Controls.Add(Me.txtObservacaoPagamento)
        Me.grbDados2.Controls.Add(Me.Label27)
        Me.grbDados2.Controls.Add(Me.txtTaxas)
        Me.grbDados2.Controls.Add(Me.Label24)
        Me.grbDados2.Controls.Add(Me.txtJuros)
        Me.grbDados2.Controls.Add(Me.Label23)
        Me.grbDados2.Controls.Add(Me.txtDiasAtrazo)
        Me.grbDados2.Controls.Add(Me.Label22)
        Me.grbDados2.Controls.Add(Me.txtNumeroDuplicata)
        Me.grbDados2.Controls.Add(Me.Label21)
        Me.grbDados2.Controls.Add(Me.txtValorDuplicata)
        Me.grbDados2.Controls.Add(Me.Label20)
        Me.grbDados2.Controls.Add(Me.txtValorCarteira)
        Me.grbDados2.Controls.Add(Me.Label12)
        Me.grbDados2.Controls.Add(Me.txtCodigoBanco)
        Me.grbDados2.Controls.Add(Me.Label10)
        Me.grbDados2.Controls.Add(Me.txtCodigoAgencia)
        Me.grbDados2.Controls.Add(Me.Label8)
        Me.grbDados2.Controls.Add(Me.txtContaCorrente)
        Me.grbDados2.Controls.Add(Me.Label7)
        Me.grbDados2.Controls.Add(Me.txtValorCheque)
        Me.grbDados2.Controls.Add(Me.Label1)
        Me.grbDados2.Controls.Add(Me.txtNumeroCheque)
        Me.grbDados2.Controls.Add(Me.Label3)
        Me.grbDados2.Location = New System.Drawing.Point(8, 8)
        Me.grbDados2.Name = "grbDados2"
        Me.grbDados2.Size = New System.Drawing.Size(592, 332)
        Me.grbDados2.TabIndex = 1
        Me.grbDados2.TabStop = False
        '
        'txtObservacaoPagamento
        '
        Me.txtObservacaoPagamento.AcceptsReturn = True
        Me.txtObservacaoPagamento.AutoSize = False
        Me.txtObservacaoPagamento.BackColor = System.Drawing.SystemColors.Window
        Me.txtObservacaoPagamento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtObservacaoPagamento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtObservacaoPagamento.Location = New System.Drawing.Point(128, 184)
        Me.txtObservacaoPagamento.MaxLength = 40
        Me.txtObservacaoPagamento.Name = "txtObservacaoPagamento"
        Me.txtObservacaoPagamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtObservacaoPagamento.Size = New System.Drawing.Size(268, 19)
        Me.txtObservacaoPagamento.TabIndex = 35
        Me.txtObservacaoPagamento.Text = ""
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.Control
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(8, 184)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(120, 17)
        Me.Label27.TabIndex = 34
        Me.Label27.Text = "&Observação"
        '
        'txtTaxas
        '
        Me.txtTaxas.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaxas.Location = New System.Drawing.Point(128, 160)
        Me.txtTaxas.MaxLength = 10
        Me.txtTaxas.Name = "txtTaxas"
        Me.txtTaxas.Size = New System.Drawing.Size(92, 20)
        Me.txtTaxas.TabIndex = 23
        Me.txtTaxas.Text = ""
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.Control
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(8, 160)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(120, 17)
        Me.Label24.TabIndex = 22
        Me.Label24.Text = "&Taxas"
        '
        'txtJuros
        '
        Me.txtJuros.BackColor = System.Drawing.SystemColors.Window
        Me.txtJuros.Location = New System.Drawing.Point(408, 136)
        Me.txtJuros.MaxLength = 10
        Me.txtJuros.Name = "txtJuros"
        Me.txtJuros.Size = New System.Drawing.Size(92, 20)
        Me.txtJuros.TabIndex = 21
        Me.txtJuros.Text = ""
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(288, 136)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(120, 17)
        Me.Label23.TabIndex = 20
        Me.Label23.Text = "&Juros"
        '
        'txtDiasAtrazo
        '
        Me.txtDiasAtrazo.AcceptsReturn = True
        Me.txtDiasAtrazo.AutoSize = False
        Me.txtDiasAtrazo.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiasAtrazo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiasAtrazo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiasAtrazo.Location = New System.Drawing.Point(128, 136)
        Me.txtDiasAtrazo.MaxLength = 3
        Me.txtDiasAtrazo.Name = "txtDiasAtrazo"
        Me.txtDiasAtrazo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiasAtrazo.Size = New System.Drawing.Size(36, 19)
        Me.txtDiasAtrazo.TabIndex = 19
        Me.txtDiasAtrazo.Text = ""
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(8, 136)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(120, 17)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "&Dias de Atraso"
        '
        'txtNumeroDuplicata
        '
        Me.txtNumeroDuplicata.AcceptsReturn = True
        Me.txtNumeroDuplicata.AutoSize = False
        Me.txtNumeroDuplicata.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroDuplicata.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroDuplicata.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumeroDuplicata.Location = New System.Drawing.Point(408, 112)
        Me.txtNumeroDuplicata.MaxLength = 10
        Me.txtNumeroDuplicata.Name = "txtNumeroDuplicata"
        Me.txtNumeroDuplicata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumeroDuplicata.Size = New System.Drawing.Size(60, 19)
        Me.txtNumeroDuplicata.TabIndex = 17
        Me.txtNumeroDuplicata.Text = ""
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(288, 112)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(120, 17)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "&Número da Duplicata"
        '
        'txtValorDuplicata
        '
        Me.txtValorDuplicata.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorDuplicata.Location = New System.Drawing.Point(128, 112)
        Me.txtValorDuplicata.MaxLength = 10
        Me.txtValorDuplicata.Name = "txtValorDuplicata"
        Me.txtValorDuplicata.Size = New System.Drawing.Size(92, 20)
        Me.txtValorDuplicata.TabIndex = 15
        Me.txtValorDuplicata.Text = ""
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 112)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(120, 17)
        Me.Label20.TabIndex = 14
        Me.Label20.Text = "&Valor da Duplicata"
        '
        'txtValorCarteira
        '
        Me.txtValorCarteira.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorCarteira.Location = New System.Drawing.Point(128, 88)
        Me.txtValorCarteira.MaxLength = 10
        Me.txtValorCarteira.Name = "txtValorCarteira"
        Me.txtValorCarteira.Size = New System.Drawing.Size(92, 20)
        Me.txtValorCarteira.TabIndex = 13
        Me.txtValorCarteira.Text = ""
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(120, 17)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "&Valor em Carteira"
        '
        'txtCodigoBanco
        '
        Me.txtCodigoBanco.AcceptsReturn = True
        Me.txtCodigoBanco.AutoSize = False
        Me.txtCodigoBanco.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoBanco.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoBanco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoBanco.Location = New System.Drawing.Point(128, 64)
        Me.txtCodigoBanco.MaxLength = 3
        Me.txtCodigoBanco.Name = "txtCodigoBanco"
        Me.txtCodigoBanco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoBanco.Size = New System.Drawing.Size(36, 19)
        Me.txtCodigoBanco.TabIndex = 9
        Me.txtCodigoBanco.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 64)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(120, 17)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "&Banco"
        '
        'txtCodigoAgencia
        '
        Me.txtCodigoAgencia.AcceptsReturn = True
        Me.txtCodigoAgencia.AutoSize = False
        Me.txtCodigoAgencia.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigoAgencia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigoAgencia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigoAgencia.Location = New System.Drawing.Point(408, 64)
        Me.txtCodigoAgencia.MaxLength = 5
        Me.txtCodigoAgencia.Name = "txtCodigoAgencia"
        Me.txtCodigoAgencia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigoAgencia.Size = New System.Drawing.Size(52, 19)
        Me.txtCodigoAgencia.TabIndex = 11
        Me.txtCodigoAgencia.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(288, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(120, 17)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "&Agência"
        '
        'txtContaCorrente
        '
        Me.txtContaCorrente.AcceptsReturn = True
        Me.txtContaCorrente.AutoSize = False
        Me.txtContaCorrente.BackColor = System.Drawing.SystemColors.Window
        Me.txtContaCorrente.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtContaCorrente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtContaCorrente.Location = New System.Drawing.Point(128, 40)
        Me.txtContaCorrente.MaxLength = 10
        Me.txtContaCorrente.Name = "txtContaCorrente"
        Me.txtContaCorrente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtContaCorrente.Size = New System.Drawing.Size(84, 19)
        Me.txtContaCorrente.TabIndex = 7
        Me.txtContaCorrente.Text = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(120, 17)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "&Conta Corrente"
        '
        'txtValorCheque
        '
        Me.txtValorCheque.BackColor = System.Drawing.SystemColors.Window
        Me.txtValorCheque.Location = New System.Drawing.Point(128, 16)
        Me.txtValorCheque.MaxLength = 10
        Me.txtValorCheque.Name = "txtValorCheque"
        Me.txtValorCheque.Size = New System.Drawing.Size(92, 20)
        Me.txtValorCheque.TabIndex = 3
        Me.txtValorCheque.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(120, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "&Valor do Cheque"
        '
        'txtNumeroCheque
        '
        Me.txtNumeroCheque.AcceptsReturn = True
        Me.txtNumeroCheque.AutoSize = False
        Me.txtNumeroCheque.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumeroCheque.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumeroCheque.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumeroCheque.Location = New System.Drawing.Point(408, 16)
        Me.txtNumeroCheque.MaxLength = 6
        Me.txtNumeroCheque.Name = "txtNumeroCheque"
        Me.txtNumeroCheque.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumeroCheque.Size = New System.Drawing.Size(60, 19)
        Me.txtNumeroCheque.TabIndex = 5
        Me.txtNumeroCheque.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(288, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(120, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "&Número do Cheque"
        '
        'MovimentoOrdemCompra
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 446)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.grbMove)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnNovo)
        Me.Name = "MovimentoOrdemCompra"
        Me.Text = "Movimento de Ordem de Compra"
        Me.grbMove.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grbDados.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.grbDados2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
