<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class cadastro_grupo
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_grupo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grpbDados = New System.Windows.Forms.GroupBox
        Me.txtAliquotaPis = New System.Windows.Forms.TextBox
        Me.txtAliquotaCofins = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCstPisEntrada = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCstCofinsEntrada = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCfopSaida = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCstIcmsSaida = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCfopEntrada = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCstIcmsEntrada = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.txtCodigo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpbMove = New System.Windows.Forms.GroupBox
        Me.dgDados = New System.Windows.Forms.DataGrid
        Me.txtCstPisSaida = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtCstCofinsSaida = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.grpbDados.SuspendLayout()
        Me.grpbMove.SuspendLayout()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(8, 337)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(53, 57)
        Me.btnNovo.TabIndex = 26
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
        Me.btnAlterar.Location = New System.Drawing.Point(68, 337)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
        Me.btnAlterar.TabIndex = 27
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
        Me.btnExcluir.Location = New System.Drawing.Point(128, 337)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 28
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
        Me.btnSair.Location = New System.Drawing.Point(188, 337)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 29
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
        Me.btnPrimeiro.TabIndex = 31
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
        Me.btnUltimo.TabIndex = 34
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
        Me.btnAnterior.TabIndex = 32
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
        Me.btnProximo.TabIndex = 33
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
        Me.btnCancelar.Location = New System.Drawing.Point(675, 337)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 35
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
        Me.btnOk.Location = New System.Drawing.Point(615, 337)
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
        Me.grpbDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbDados.BackColor = System.Drawing.SystemColors.Control
        Me.grpbDados.Controls.Add(Me.txtCstPisSaida)
        Me.grpbDados.Controls.Add(Me.Label11)
        Me.grpbDados.Controls.Add(Me.txtCstCofinsSaida)
        Me.grpbDados.Controls.Add(Me.Label12)
        Me.grpbDados.Controls.Add(Me.txtAliquotaPis)
        Me.grpbDados.Controls.Add(Me.txtAliquotaCofins)
        Me.grpbDados.Controls.Add(Me.Label7)
        Me.grpbDados.Controls.Add(Me.txtCstPisEntrada)
        Me.grpbDados.Controls.Add(Me.Label8)
        Me.grpbDados.Controls.Add(Me.Label9)
        Me.grpbDados.Controls.Add(Me.txtCstCofinsEntrada)
        Me.grpbDados.Controls.Add(Me.Label10)
        Me.grpbDados.Controls.Add(Me.txtCfopSaida)
        Me.grpbDados.Controls.Add(Me.Label5)
        Me.grpbDados.Controls.Add(Me.txtCstIcmsSaida)
        Me.grpbDados.Controls.Add(Me.Label6)
        Me.grpbDados.Controls.Add(Me.txtCfopEntrada)
        Me.grpbDados.Controls.Add(Me.Label4)
        Me.grpbDados.Controls.Add(Me.txtCstIcmsEntrada)
        Me.grpbDados.Controls.Add(Me.Label3)
        Me.grpbDados.Controls.Add(Me.txtNome)
        Me.grpbDados.Controls.Add(Me.txtCodigo)
        Me.grpbDados.Controls.Add(Me.Label2)
        Me.grpbDados.Controls.Add(Me.Label1)
        Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbDados.Location = New System.Drawing.Point(8, 4)
        Me.grpbDados.Name = "grpbDados"
        Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbDados.Size = New System.Drawing.Size(720, 168)
        Me.grpbDados.TabIndex = 0
        Me.grpbDados.TabStop = False
        '
        'txtAliquotaPis
        '
        Me.txtAliquotaPis.AcceptsReturn = True
        Me.txtAliquotaPis.AutoSize = False
        Me.txtAliquotaPis.BackColor = System.Drawing.SystemColors.Window
        Me.txtAliquotaPis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAliquotaPis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAliquotaPis.Location = New System.Drawing.Point(648, 140)
        Me.txtAliquotaPis.MaxLength = 6
        Me.txtAliquotaPis.Name = "txtAliquotaPis"
        Me.txtAliquotaPis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAliquotaPis.Size = New System.Drawing.Size(61, 19)
        Me.txtAliquotaPis.TabIndex = 24
        Me.txtAliquotaPis.Text = ""
        '
        'txtAliquotaCofins
        '
        Me.txtAliquotaCofins.AcceptsReturn = True
        Me.txtAliquotaCofins.AutoSize = False
        Me.txtAliquotaCofins.BackColor = System.Drawing.SystemColors.Window
        Me.txtAliquotaCofins.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAliquotaCofins.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAliquotaCofins.Location = New System.Drawing.Point(648, 116)
        Me.txtAliquotaCofins.MaxLength = 6
        Me.txtAliquotaCofins.Name = "txtAliquotaCofins"
        Me.txtAliquotaCofins.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAliquotaCofins.Size = New System.Drawing.Size(61, 19)
        Me.txtAliquotaCofins.TabIndex = 18
        Me.txtAliquotaCofins.Text = ""
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(496, 140)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(148, 17)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Alíquota do PIS"
        '
        'txtCstPisEntrada
        '
        Me.txtCstPisEntrada.AcceptsReturn = True
        Me.txtCstPisEntrada.AutoSize = False
        Me.txtCstPisEntrada.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstPisEntrada.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstPisEntrada.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstPisEntrada.Location = New System.Drawing.Point(164, 140)
        Me.txtCstPisEntrada.MaxLength = 2
        Me.txtCstPisEntrada.Name = "txtCstPisEntrada"
        Me.txtCstPisEntrada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstPisEntrada.Size = New System.Drawing.Size(28, 19)
        Me.txtCstPisEntrada.TabIndex = 20
        Me.txtCstPisEntrada.Text = ""
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(12, 140)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(148, 17)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "CST do PIS de Entrada"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(496, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(148, 17)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Alíquota da COFINS"
        '
        'txtCstCofinsEntrada
        '
        Me.txtCstCofinsEntrada.AcceptsReturn = True
        Me.txtCstCofinsEntrada.AutoSize = False
        Me.txtCstCofinsEntrada.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstCofinsEntrada.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstCofinsEntrada.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstCofinsEntrada.Location = New System.Drawing.Point(164, 116)
        Me.txtCstCofinsEntrada.MaxLength = 2
        Me.txtCstCofinsEntrada.Name = "txtCstCofinsEntrada"
        Me.txtCstCofinsEntrada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstCofinsEntrada.Size = New System.Drawing.Size(28, 19)
        Me.txtCstCofinsEntrada.TabIndex = 14
        Me.txtCstCofinsEntrada.Text = ""
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(12, 116)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(148, 17)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "CST da COFINS de Entrada"
        '
        'txtCfopSaida
        '
        Me.txtCfopSaida.AcceptsReturn = True
        Me.txtCfopSaida.AutoSize = False
        Me.txtCfopSaida.BackColor = System.Drawing.SystemColors.Window
        Me.txtCfopSaida.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCfopSaida.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCfopSaida.Location = New System.Drawing.Point(408, 68)
        Me.txtCfopSaida.MaxLength = 4
        Me.txtCfopSaida.Name = "txtCfopSaida"
        Me.txtCfopSaida.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCfopSaida.Size = New System.Drawing.Size(36, 19)
        Me.txtCfopSaida.TabIndex = 8
        Me.txtCfopSaida.Text = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(256, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(148, 17)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "CFOP de Saída"
        '
        'txtCstIcmsSaida
        '
        Me.txtCstIcmsSaida.AcceptsReturn = True
        Me.txtCstIcmsSaida.AutoSize = False
        Me.txtCstIcmsSaida.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstIcmsSaida.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstIcmsSaida.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstIcmsSaida.Location = New System.Drawing.Point(408, 92)
        Me.txtCstIcmsSaida.MaxLength = 3
        Me.txtCstIcmsSaida.Name = "txtCstIcmsSaida"
        Me.txtCstIcmsSaida.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstIcmsSaida.Size = New System.Drawing.Size(28, 19)
        Me.txtCstIcmsSaida.TabIndex = 12
        Me.txtCstIcmsSaida.Text = ""
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(256, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(148, 17)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "CST do ICMS de Saída"
        '
        'txtCfopEntrada
        '
        Me.txtCfopEntrada.AcceptsReturn = True
        Me.txtCfopEntrada.AutoSize = False
        Me.txtCfopEntrada.BackColor = System.Drawing.SystemColors.Window
        Me.txtCfopEntrada.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCfopEntrada.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCfopEntrada.Location = New System.Drawing.Point(164, 68)
        Me.txtCfopEntrada.MaxLength = 4
        Me.txtCfopEntrada.Name = "txtCfopEntrada"
        Me.txtCfopEntrada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCfopEntrada.Size = New System.Drawing.Size(36, 19)
        Me.txtCfopEntrada.TabIndex = 6
        Me.txtCfopEntrada.Text = ""
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(12, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(148, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "CFOP de Entrada"
        '
        'txtCstIcmsEntrada
        '
        Me.txtCstIcmsEntrada.AcceptsReturn = True
        Me.txtCstIcmsEntrada.AutoSize = False
        Me.txtCstIcmsEntrada.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstIcmsEntrada.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstIcmsEntrada.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstIcmsEntrada.Location = New System.Drawing.Point(164, 92)
        Me.txtCstIcmsEntrada.MaxLength = 3
        Me.txtCstIcmsEntrada.Name = "txtCstIcmsEntrada"
        Me.txtCstIcmsEntrada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstIcmsEntrada.Size = New System.Drawing.Size(28, 19)
        Me.txtCstIcmsEntrada.TabIndex = 10
        Me.txtCstIcmsEntrada.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(12, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(148, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "CST do ICMS de Entrada"
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.AutoSize = False
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Location = New System.Drawing.Point(164, 44)
        Me.txtNome.MaxLength = 30
        Me.txtNome.Name = "txtNome"
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(265, 19)
        Me.txtNome.TabIndex = 4
        Me.txtNome.Text = ""
        '
        'txtCodigo
        '
        Me.txtCodigo.AcceptsReturn = True
        Me.txtCodigo.AutoSize = False
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigo.Location = New System.Drawing.Point(164, 20)
        Me.txtCodigo.MaxLength = 2
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigo.Size = New System.Drawing.Size(25, 19)
        Me.txtCodigo.TabIndex = 2
        Me.txtCodigo.Text = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(148, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "&Nome"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(148, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Có&digo"
        '
        'grpbMove
        '
        Me.grpbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbMove.BackColor = System.Drawing.SystemColors.Control
        Me.grpbMove.Controls.Add(Me.btnPrimeiro)
        Me.grpbMove.Controls.Add(Me.btnUltimo)
        Me.grpbMove.Controls.Add(Me.btnAnterior)
        Me.grpbMove.Controls.Add(Me.btnProximo)
        Me.grpbMove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbMove.Location = New System.Drawing.Point(583, 329)
        Me.grpbMove.Name = "grpbMove"
        Me.grpbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbMove.Size = New System.Drawing.Size(145, 65)
        Me.grpbMove.TabIndex = 30
        Me.grpbMove.TabStop = False
        '
        'dgDados
        '
        Me.dgDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDados.CaptionVisible = False
        Me.dgDados.DataMember = ""
        Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDados.Location = New System.Drawing.Point(8, 176)
        Me.dgDados.Name = "dgDados"
        Me.dgDados.ReadOnly = True
        Me.dgDados.Size = New System.Drawing.Size(723, 152)
        Me.dgDados.TabIndex = 25
        '
        'txtCstPisSaida
        '
        Me.txtCstPisSaida.AcceptsReturn = True
        Me.txtCstPisSaida.AutoSize = False
        Me.txtCstPisSaida.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstPisSaida.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstPisSaida.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstPisSaida.Location = New System.Drawing.Point(408, 140)
        Me.txtCstPisSaida.MaxLength = 2
        Me.txtCstPisSaida.Name = "txtCstPisSaida"
        Me.txtCstPisSaida.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstPisSaida.Size = New System.Drawing.Size(28, 19)
        Me.txtCstPisSaida.TabIndex = 22
        Me.txtCstPisSaida.Text = ""
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(256, 140)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(148, 17)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "CST do PIS de Saída"
        '
        'txtCstCofinsSaida
        '
        Me.txtCstCofinsSaida.AcceptsReturn = True
        Me.txtCstCofinsSaida.AutoSize = False
        Me.txtCstCofinsSaida.BackColor = System.Drawing.SystemColors.Window
        Me.txtCstCofinsSaida.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCstCofinsSaida.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCstCofinsSaida.Location = New System.Drawing.Point(408, 116)
        Me.txtCstCofinsSaida.MaxLength = 2
        Me.txtCstCofinsSaida.Name = "txtCstCofinsSaida"
        Me.txtCstCofinsSaida.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCstCofinsSaida.Size = New System.Drawing.Size(28, 19)
        Me.txtCstCofinsSaida.TabIndex = 16
        Me.txtCstCofinsSaida.Text = ""
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(256, 116)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(148, 17)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "CST da COFINS de Saída"
        '
        'cadastro_grupo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(736, 402)
        Me.Controls.Add(Me.dgDados)
        Me.Controls.Add(Me.grpbDados)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpbMove)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(73, 97)
        Me.Name = "cadastro_grupo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro de Grupos"
        Me.grpbDados.ResumeLayout(False)
        Me.grpbMove.ResumeLayout(False)
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dgDados As System.Windows.Forms.DataGrid
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents grpbDados As System.Windows.Forms.GroupBox
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Public WithEvents txtCodigo As System.Windows.Forms.TextBox
    Public WithEvents grpbMove As System.Windows.Forms.GroupBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtCfopEntrada As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtCfopSaida As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtAliquotaCofins As System.Windows.Forms.TextBox
    Public WithEvents txtAliquotaPis As System.Windows.Forms.TextBox
    Public WithEvents txtCstPisEntrada As System.Windows.Forms.TextBox
    Public WithEvents txtCstCofinsEntrada As System.Windows.Forms.TextBox
    Public WithEvents txtCstIcmsSaida As System.Windows.Forms.TextBox
    Public WithEvents txtCstIcmsEntrada As System.Windows.Forms.TextBox
    Public WithEvents txtCstPisSaida As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtCstCofinsSaida As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
#End Region 
	Public ToolTip1 As System.Windows.Forms.ToolTip
End Class
