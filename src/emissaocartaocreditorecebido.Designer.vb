<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class EmissaoCartaoCreditoRecebido
#Region "Windows Form Designer generated code "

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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmissaoCartaoCreditoRecebido))
		Me.grpDados = New System.Windows.Forms.GroupBox
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.rbtResumido = New System.Windows.Forms.RadioButton
		Me.rbtDetalhado = New System.Windows.Forms.RadioButton
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.rbtDataVencimento = New System.Windows.Forms.RadioButton
		Me.rbtDataBaixa = New System.Windows.Forms.RadioButton
		Me.cboCartao = New System.Windows.Forms.ComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.txtDataFinal = New System.Windows.Forms.TextBox
		Me.txtDataInicial = New System.Windows.Forms.TextBox
		Me.txtDataEmissao = New System.Windows.Forms.TextBox
		Me._Label3_1 = New System.Windows.Forms.Label
		Me.btnImprimir = New System.Windows.Forms.Button
		Me.btnSair = New System.Windows.Forms.Button
		Me.grpDados.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'grpDados
		'
		Me.grpDados.Controls.Add(Me.GroupBox2)
		Me.grpDados.Controls.Add(Me.GroupBox1)
		Me.grpDados.Controls.Add(Me.cboCartao)
		Me.grpDados.Controls.Add(Me.Label1)
		Me.grpDados.Controls.Add(Me.Label7)
		Me.grpDados.Controls.Add(Me.Label11)
		Me.grpDados.Controls.Add(Me.txtDataFinal)
		Me.grpDados.Controls.Add(Me.txtDataInicial)
		Me.grpDados.Controls.Add(Me.txtDataEmissao)
		Me.grpDados.Controls.Add(Me._Label3_1)
		Me.grpDados.Location = New System.Drawing.Point(8, 4)
		Me.grpDados.Name = "grpDados"
		Me.grpDados.Size = New System.Drawing.Size(532, 196)
		Me.grpDados.TabIndex = 0
		Me.grpDados.TabStop = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.rbtResumido)
		Me.GroupBox2.Controls.Add(Me.rbtDetalhado)
		Me.GroupBox2.Location = New System.Drawing.Point(8, 140)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(520, 48)
		Me.GroupBox2.TabIndex = 33
		Me.GroupBox2.TabStop = False
		'
		'rbtResumido
		'
		Me.rbtResumido.Checked = True
		Me.rbtResumido.Location = New System.Drawing.Point(284, 20)
		Me.rbtResumido.Name = "rbtResumido"
		Me.rbtResumido.Size = New System.Drawing.Size(224, 24)
		Me.rbtResumido.TabIndex = 1
		Me.rbtResumido.TabStop = True
		Me.rbtResumido.Text = "Resumido por Data"
		'
		'rbtDetalhado
		'
		Me.rbtDetalhado.Location = New System.Drawing.Point(8, 20)
		Me.rbtDetalhado.Name = "rbtDetalhado"
		Me.rbtDetalhado.Size = New System.Drawing.Size(224, 24)
		Me.rbtDetalhado.TabIndex = 0
		Me.rbtDetalhado.Text = "Detalhado por Cartão"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.rbtDataVencimento)
		Me.GroupBox1.Controls.Add(Me.rbtDataBaixa)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 88)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(520, 48)
		Me.GroupBox1.TabIndex = 32
		Me.GroupBox1.TabStop = False
		'
		'rbtDataVencimento
		'
		Me.rbtDataVencimento.Location = New System.Drawing.Point(284, 20)
		Me.rbtDataVencimento.Name = "rbtDataVencimento"
		Me.rbtDataVencimento.Size = New System.Drawing.Size(224, 24)
		Me.rbtDataVencimento.TabIndex = 1
		Me.rbtDataVencimento.Text = "Data de Vencimento"
		'
		'rbtDataBaixa
		'
		Me.rbtDataBaixa.Checked = True
		Me.rbtDataBaixa.Location = New System.Drawing.Point(8, 20)
		Me.rbtDataBaixa.Name = "rbtDataBaixa"
		Me.rbtDataBaixa.Size = New System.Drawing.Size(224, 24)
		Me.rbtDataBaixa.TabIndex = 0
		Me.rbtDataBaixa.TabStop = True
		Me.rbtDataBaixa.Text = "Data da Baixa"
		'
		'cboCartao
		'
		Me.cboCartao.Location = New System.Drawing.Point(132, 64)
		Me.cboCartao.Name = "cboCartao"
		Me.cboCartao.Size = New System.Drawing.Size(396, 21)
		Me.cboCartao.TabIndex = 31
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 64)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(120, 20)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "&Cartão"
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(328, 40)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(120, 20)
		Me.Label7.TabIndex = 5
		Me.Label7.Text = "Data &Final"
		'
		'Label11
		'
		Me.Label11.Location = New System.Drawing.Point(8, 40)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(120, 20)
		Me.Label11.TabIndex = 3
		Me.Label11.Text = "&Data Inicial"
		'
		'txtDataFinal
		'
		Me.txtDataFinal.Location = New System.Drawing.Point(452, 40)
		Me.txtDataFinal.MaxLength = 8
		Me.txtDataFinal.Name = "txtDataFinal"
		Me.txtDataFinal.Size = New System.Drawing.Size(73, 20)
		Me.txtDataFinal.TabIndex = 6
		Me.txtDataFinal.Text = ""
		'
		'txtDataInicial
		'
		Me.txtDataInicial.Location = New System.Drawing.Point(132, 40)
		Me.txtDataInicial.MaxLength = 8
		Me.txtDataInicial.Name = "txtDataInicial"
		Me.txtDataInicial.Size = New System.Drawing.Size(73, 20)
		Me.txtDataInicial.TabIndex = 4
		Me.txtDataInicial.Text = ""
		'
		'txtDataEmissao
		'
		Me.txtDataEmissao.AcceptsReturn = True
		Me.txtDataEmissao.AutoSize = False
		Me.txtDataEmissao.BackColor = System.Drawing.SystemColors.Window
		Me.txtDataEmissao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDataEmissao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDataEmissao.Location = New System.Drawing.Point(132, 16)
		Me.txtDataEmissao.MaxLength = 8
		Me.txtDataEmissao.Name = "txtDataEmissao"
		Me.txtDataEmissao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDataEmissao.Size = New System.Drawing.Size(73, 19)
		Me.txtDataEmissao.TabIndex = 2
		Me.txtDataEmissao.Text = ""
		'
		'_Label3_1
		'
		Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_1.Location = New System.Drawing.Point(8, 16)
		Me._Label3_1.Name = "_Label3_1"
		Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_1.Size = New System.Drawing.Size(120, 17)
		Me._Label3_1.TabIndex = 1
		Me._Label3_1.Text = "Data da &emissão"
		'
		'btnImprimir
		'
		Me.btnImprimir.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
		Me.btnImprimir.Location = New System.Drawing.Point(176, 208)
		Me.btnImprimir.Name = "btnImprimir"
		Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
		Me.btnImprimir.TabIndex = 10
		Me.btnImprimir.Text = "&Imp."
		Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'btnSair
		'
		Me.btnSair.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.btnSair.BackColor = System.Drawing.SystemColors.Control
		Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(332, 208)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSair.Size = New System.Drawing.Size(53, 57)
		Me.btnSair.TabIndex = 11
		Me.btnSair.Text = "&Sair"
		Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'EmissaoCartaoCreditoRecebido
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(548, 270)
		Me.Controls.Add(Me.btnImprimir)
		Me.Controls.Add(Me.btnSair)
		Me.Controls.Add(Me.grpDados)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "EmissaoCartaoCreditoRecebido"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Emissão de Cartão de Crédito Recebido"
		Me.grpDados.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents grpDados As System.Windows.Forms.GroupBox
	Public WithEvents btnImprimir As System.Windows.Forms.Button
	Public WithEvents btnSair As System.Windows.Forms.Button
	Public WithEvents txtDataEmissao As System.Windows.Forms.TextBox
	Public WithEvents _Label3_1 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents txtDataFinal As System.Windows.Forms.TextBox
	Friend WithEvents txtDataInicial As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents rbtDataVencimento As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents cboCartao As System.Windows.Forms.ComboBox
	Friend WithEvents rbtDetalhado As System.Windows.Forms.RadioButton
	Friend WithEvents rbtResumido As System.Windows.Forms.RadioButton
	Friend WithEvents rbtDataBaixa As System.Windows.Forms.RadioButton
#End Region
End Class
