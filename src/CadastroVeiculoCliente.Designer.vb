<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CadastroVeiculoCliente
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CadastroVeiculoCliente))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnPesquisa = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnProximo = New System.Windows.Forms.Button
        Me.btnAnterior = New System.Windows.Forms.Button
        Me.btnUltimo = New System.Windows.Forms.Button
        Me.btnPrimeiro = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.grbDados = New System.Windows.Forms.GroupBox
        Me.txtPlacaNumero = New System.Windows.Forms.TextBox
        Me.txtPlacaLetra = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAno = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCor = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboCliente = New System.Windows.Forms.ComboBox
        Me.txtCodigo = New System.Windows.Forms.TextBox
        Me.txtNome = New System.Windows.Forms.TextBox
        Me._Label3_0 = New System.Windows.Forms.Label
        Me._Label3_2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.grbMove = New System.Windows.Forms.GroupBox
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.grbDados.SuspendLayout()
        Me.grbMove.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSair
        '
        Me.btnSair.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(248, 173)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 13
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
        '
        'btnPesquisa
        '
        Me.btnPesquisa.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
        Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
        Me.btnPesquisa.Location = New System.Drawing.Point(188, 173)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
        Me.btnPesquisa.TabIndex = 12
        Me.btnPesquisa.Text = "&Pesq."
        Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnPesquisa, "Pesquisa um registro específico.")
        '
        'btnExcluir
        '
        Me.btnExcluir.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
        Me.btnExcluir.Location = New System.Drawing.Point(128, 173)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
        Me.btnExcluir.TabIndex = 11
        Me.btnExcluir.Text = "&Excluir"
        Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
        '
        'btnAlterar
        '
        Me.btnAlterar.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
        Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
        Me.btnAlterar.Location = New System.Drawing.Point(68, 173)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
        Me.btnAlterar.TabIndex = 10
        Me.btnAlterar.Text = "&Alterar"
        Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
        '
        'btnNovo
        '
        Me.btnNovo.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
        Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
        Me.btnNovo.Location = New System.Drawing.Point(8, 173)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnNovo.Size = New System.Drawing.Size(53, 57)
        Me.btnNovo.TabIndex = 9
        Me.btnNovo.Text = "&Novo"
        Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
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
        Me.btnProximo.TabIndex = 17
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
        Me.btnAnterior.TabIndex = 16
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
        Me.btnUltimo.TabIndex = 18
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
        Me.btnPrimeiro.TabIndex = 15
        Me.btnPrimeiro.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnPrimeiro, "Vai para o primeiro registro.")
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
        Me.btnCancelar.Location = New System.Drawing.Point(412, 173)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
        Me.btnCancelar.TabIndex = 8
        Me.btnCancelar.Text = "&Cancelar"
        Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
        '
        'btnOk
        '
        Me.btnOk.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(352, 173)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
        '
        'grbDados
        '
        Me.grbDados.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.grbDados.BackColor = System.Drawing.SystemColors.Control
        Me.grbDados.Controls.Add(Me.txtPlacaNumero)
        Me.grbDados.Controls.Add(Me.txtPlacaLetra)
        Me.grbDados.Controls.Add(Me.Label5)
        Me.grbDados.Controls.Add(Me.txtAno)
        Me.grbDados.Controls.Add(Me.Label2)
        Me.grbDados.Controls.Add(Me.txtCor)
        Me.grbDados.Controls.Add(Me.Label1)
        Me.grbDados.Controls.Add(Me.cboCliente)
        Me.grbDados.Controls.Add(Me.txtCodigo)
        Me.grbDados.Controls.Add(Me.txtNome)
        Me.grbDados.Controls.Add(Me._Label3_0)
        Me.grbDados.Controls.Add(Me._Label3_2)
        Me.grbDados.Controls.Add(Me.Label4)
        Me.grbDados.Enabled = False
        Me.grbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbDados.Location = New System.Drawing.Point(8, 4)
        Me.grbDados.Name = "grbDados"
        Me.grbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbDados.Size = New System.Drawing.Size(457, 162)
        Me.grbDados.TabIndex = 0
        Me.grbDados.TabStop = False
        '
        'txtPlacaNumero
        '
        Me.txtPlacaNumero.AcceptsReturn = True
        Me.txtPlacaNumero.AutoSize = False
        Me.txtPlacaNumero.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlacaNumero.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlacaNumero.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlacaNumero.Location = New System.Drawing.Point(172, 136)
        Me.txtPlacaNumero.MaxLength = 4
        Me.txtPlacaNumero.Name = "txtPlacaNumero"
        Me.txtPlacaNumero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlacaNumero.Size = New System.Drawing.Size(45, 19)
        Me.txtPlacaNumero.TabIndex = 13
        Me.txtPlacaNumero.Text = ""
        '
        'txtPlacaLetra
        '
        Me.txtPlacaLetra.AcceptsReturn = True
        Me.txtPlacaLetra.AutoSize = False
        Me.txtPlacaLetra.BackColor = System.Drawing.SystemColors.Window
        Me.txtPlacaLetra.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlacaLetra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlacaLetra.Location = New System.Drawing.Point(120, 136)
        Me.txtPlacaLetra.MaxLength = 3
        Me.txtPlacaLetra.Name = "txtPlacaLetra"
        Me.txtPlacaLetra.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlacaLetra.Size = New System.Drawing.Size(45, 19)
        Me.txtPlacaLetra.TabIndex = 12
        Me.txtPlacaLetra.Text = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(109, 17)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Placa do veículo"
        '
        'txtAno
        '
        Me.txtAno.AcceptsReturn = True
        Me.txtAno.AutoSize = False
        Me.txtAno.BackColor = System.Drawing.SystemColors.Window
        Me.txtAno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAno.Location = New System.Drawing.Point(120, 112)
        Me.txtAno.MaxLength = 4
        Me.txtAno.Name = "txtAno"
        Me.txtAno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAno.Size = New System.Drawing.Size(45, 19)
        Me.txtAno.TabIndex = 10
        Me.txtAno.Text = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(109, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Ano do veículo"
        '
        'txtCor
        '
        Me.txtCor.AcceptsReturn = True
        Me.txtCor.AutoSize = False
        Me.txtCor.BackColor = System.Drawing.SystemColors.Window
        Me.txtCor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCor.Location = New System.Drawing.Point(120, 88)
        Me.txtCor.MaxLength = 20
        Me.txtCor.Name = "txtCor"
        Me.txtCor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCor.Size = New System.Drawing.Size(180, 19)
        Me.txtCor.TabIndex = 8
        Me.txtCor.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(109, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Cor do veículo"
        '
        'cboCliente
        '
        Me.cboCliente.BackColor = System.Drawing.SystemColors.Window
        Me.cboCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCliente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCliente.Location = New System.Drawing.Point(120, 14)
        Me.cboCliente.Name = "cboCliente"
        Me.cboCliente.Size = New System.Drawing.Size(328, 21)
        Me.cboCliente.TabIndex = 2
        '
        'txtCodigo
        '
        Me.txtCodigo.AcceptsReturn = True
        Me.txtCodigo.AutoSize = False
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodigo.Location = New System.Drawing.Point(120, 40)
        Me.txtCodigo.MaxLength = 4
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodigo.Size = New System.Drawing.Size(45, 19)
        Me.txtCodigo.TabIndex = 4
        Me.txtCodigo.Text = ""
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.AutoSize = False
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Location = New System.Drawing.Point(120, 64)
        Me.txtNome.MaxLength = 20
        Me.txtNome.Name = "txtNome"
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(180, 19)
        Me.txtNome.TabIndex = 6
        Me.txtNome.Text = ""
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(8, 16)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(109, 17)
        Me._Label3_0.TabIndex = 1
        Me._Label3_0.Text = "Cliente"
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(8, 40)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(109, 17)
        Me._Label3_2.TabIndex = 3
        Me._Label3_2.Text = "Código do veículo"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(109, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Nome/Modelo"
        '
        'grbMove
        '
        Me.grbMove.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.grbMove.BackColor = System.Drawing.SystemColors.Control
        Me.grbMove.Controls.Add(Me.btnProximo)
        Me.grbMove.Controls.Add(Me.btnAnterior)
        Me.grbMove.Controls.Add(Me.btnUltimo)
        Me.grbMove.Controls.Add(Me.btnPrimeiro)
        Me.grbMove.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grbMove.Location = New System.Drawing.Point(320, 165)
        Me.grbMove.Name = "grbMove"
        Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbMove.Size = New System.Drawing.Size(145, 65)
        Me.grbMove.TabIndex = 14
        Me.grbMove.TabStop = False
        '
        'CadastroVeiculoCliente
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(473, 238)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.grbDados)
        Me.Controls.Add(Me.grbMove)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(140, 171)
        Me.Name = "CadastroVeiculoCliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cadastro de Veículo de Cliente"
        Me.grbDados.ResumeLayout(False)
        Me.grbMove.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents btnSair As System.Windows.Forms.Button
	Public WithEvents btnPesquisa As System.Windows.Forms.Button
	Public WithEvents btnExcluir As System.Windows.Forms.Button
	Public WithEvents btnAlterar As System.Windows.Forms.Button
	Public WithEvents btnNovo As System.Windows.Forms.Button
	Public WithEvents btnProximo As System.Windows.Forms.Button
	Public WithEvents btnAnterior As System.Windows.Forms.Button
	Public WithEvents btnUltimo As System.Windows.Forms.Button
	Public WithEvents btnPrimeiro As System.Windows.Forms.Button
	Public WithEvents btnCancelar As System.Windows.Forms.Button
	Public WithEvents btnOk As System.Windows.Forms.Button
	Public WithEvents grbDados As System.Windows.Forms.GroupBox
	Public WithEvents grbMove As System.Windows.Forms.GroupBox
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtCodigo As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents cboCliente As System.Windows.Forms.ComboBox
	Public WithEvents txtCor As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtAno As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtPlacaLetra As System.Windows.Forms.TextBox
    Public WithEvents txtPlacaNumero As System.Windows.Forms.TextBox
#End Region
End Class
