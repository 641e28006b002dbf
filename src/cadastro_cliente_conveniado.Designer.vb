<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class cadastro_cliente_conveniado
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler MyBase.KeyDown, AddressOf cadastro_cliente_conveniado_KeyDown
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
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents cboConvenio As System.Windows.Forms.ComboBox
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
    Public WithEvents txtCodigo As System.Windows.Forms.TextBox
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private _
    Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_cliente_conveniado))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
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
		Me.cboConvenio = New System.Windows.Forms.ComboBox
		Me.txtCodigo = New System.Windows.Forms.TextBox
		Me.txtNome = New System.Windows.Forms.TextBox
		Me._Label3_0 = New System.Windows.Forms.Label
		Me._Label3_2 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.grbMove = New System.Windows.Forms.GroupBox
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.grbDados.SuspendLayout()
		Me.grbMove.SuspendLayout()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnSair.BackColor = System.Drawing.SystemColors.Control
		Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(248, 108)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSair.Size = New System.Drawing.Size(53, 57)
		Me.btnSair.TabIndex = 13
		Me.btnSair.Text = "&Sair"
		Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
		Me.btnPesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
		Me.btnPesquisa.Location = New System.Drawing.Point(188, 108)
		Me.btnPesquisa.Name = "btnPesquisa"
		Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
		Me.btnPesquisa.TabIndex = 12
		Me.btnPesquisa.Text = "&Pesq."
		Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnPesquisa, "Pesquisa um registro específico.")
		Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
		Me.btnExcluir.Location = New System.Drawing.Point(128, 108)
		Me.btnExcluir.Name = "btnExcluir"
		Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
		Me.btnExcluir.TabIndex = 11
		Me.btnExcluir.Text = "&Excluir"
		Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
		Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
		Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
		Me.btnAlterar.Location = New System.Drawing.Point(68, 108)
		Me.btnAlterar.Name = "btnAlterar"
		Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
		Me.btnAlterar.TabIndex = 10
		Me.btnAlterar.Text = "&Alterar"
		Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
		Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
		Me.btnNovo.Location = New System.Drawing.Point(8, 108)
		Me.btnNovo.Name = "btnNovo"
		Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnNovo.Size = New System.Drawing.Size(53, 57)
		Me.btnNovo.TabIndex = 9
		Me.btnNovo.Text = "&Novo"
		Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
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
		Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancelar.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancelar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancelar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancelar.Image = CType(resources.GetObject("btnCancelar.Image"), System.Drawing.Image)
		Me.btnCancelar.Location = New System.Drawing.Point(412, 108)
		Me.btnCancelar.Name = "btnCancelar"
		Me.btnCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
		Me.btnCancelar.Size = New System.Drawing.Size(53, 57)
		Me.btnCancelar.TabIndex = 8
		Me.btnCancelar.Text = "&Cancelar"
		Me.btnCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnCancelar, "Cancela o registro atual.")
		Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOk.BackColor = System.Drawing.SystemColors.Control
		Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		Me.btnOk.Location = New System.Drawing.Point(352, 108)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOk.Size = New System.Drawing.Size(53, 57)
		Me.btnOk.TabIndex = 7
		Me.btnOk.Text = "&Ok"
		Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnOk, "Confirma o registro atual.")
		Me.grbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grbDados.BackColor = System.Drawing.SystemColors.Control
		Me.grbDados.Controls.Add(Me.cboConvenio)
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
		Me.grbDados.Size = New System.Drawing.Size(457, 97)
		Me.grbDados.TabIndex = 0
		Me.grbDados.TabStop = False
		Me.cboConvenio.BackColor = System.Drawing.SystemColors.Window
		Me.cboConvenio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboConvenio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboConvenio.Location = New System.Drawing.Point(120, 14)
		Me.cboConvenio.Name = "cboConvenio"
		Me.cboConvenio.Size = New System.Drawing.Size(328, 21)
		Me.cboConvenio.TabIndex = 2
		Me.txtCodigo.AcceptsReturn = True
		Me.txtCodigo.AutoSize = False
		Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodigo.Location = New System.Drawing.Point(120, 40)
		Me.txtCodigo.MaxLength = 6
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodigo.Size = New System.Drawing.Size(45, 19)
		Me.txtCodigo.TabIndex = 4
		Me.txtCodigo.Text = ""
		Me.txtNome.AcceptsReturn = True
		Me.txtNome.AutoSize = False
		Me.txtNome.BackColor = System.Drawing.SystemColors.Window
		Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNome.Location = New System.Drawing.Point(120, 64)
		Me.txtNome.MaxLength = 40
		Me.txtNome.Name = "txtNome"
		Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNome.Size = New System.Drawing.Size(329, 19)
		Me.txtNome.TabIndex = 6
		Me.txtNome.Text = ""
		Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
		Me._Label3_0.Location = New System.Drawing.Point(8, 16)
		Me._Label3_0.Name = "_Label3_0"
		Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_0.Size = New System.Drawing.Size(109, 17)
		Me._Label3_0.TabIndex = 1
		Me._Label3_0.Text = "Convenio"
		Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
		Me._Label3_2.Location = New System.Drawing.Point(8, 40)
		Me._Label3_2.Name = "_Label3_2"
		Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_2.Size = New System.Drawing.Size(109, 17)
		Me._Label3_2.TabIndex = 3
		Me._Label3_2.Text = "Código conveniado"
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 64)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(109, 17)
		Me.Label4.TabIndex = 5
		Me.Label4.Text = "Nome conveniado"
		Me.grbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grbMove.BackColor = System.Drawing.SystemColors.Control
		Me.grbMove.Controls.Add(Me.btnProximo)
		Me.grbMove.Controls.Add(Me.btnAnterior)
		Me.grbMove.Controls.Add(Me.btnUltimo)
		Me.grbMove.Controls.Add(Me.btnPrimeiro)
		Me.grbMove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grbMove.Location = New System.Drawing.Point(320, 100)
		Me.grbMove.Name = "grbMove"
		Me.grbMove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grbMove.Size = New System.Drawing.Size(145, 65)
		Me.grbMove.TabIndex = 14
		Me.grbMove.TabStop = False
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnSair
		Me.ClientSize = New System.Drawing.Size(473, 173)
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
		Me.Name = "cadastro_cliente_conveniado"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Cadastro de Cliente Conveniado"
		Me.grbDados.ResumeLayout(False)
		Me.grbMove.ResumeLayout(False)
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
