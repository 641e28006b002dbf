Partial Class MovimentoFinanceiro
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoFinanceiro))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btnNovo = New System.Windows.Forms.Button
		Me.btnAlterar = New System.Windows.Forms.Button
		Me.btnExcluir = New System.Windows.Forms.Button
		Me.btnPesquisa = New System.Windows.Forms.Button
		Me.btnSair = New System.Windows.Forms.Button
		Me.btnPesquisaPortador = New System.Windows.Forms.Button
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.dgDados = New System.Windows.Forms.DataGrid
		Me.grbDados = New System.Windows.Forms.GroupBox
		Me.lblPortador = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.cboFuncionario = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
		Me.lblPeriodo = New System.Windows.Forms.Label
		Me.lblHoraAbertura = New System.Windows.Forms.Label
		Me.lblHoraFechamento = New System.Windows.Forms.Label
		Me.lblDataFechamento = New System.Windows.Forms.Label
		Me.lblDataAbertura = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me._Label3_6 = New System.Windows.Forms.Label
		Me._Label3_4 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblEntrada = New System.Windows.Forms.Label
		Me.lblSaida = New System.Windows.Forms.Label
		Me.lblDiferenca = New System.Windows.Forms.Label
		Me.lblDescDiferenca = New System.Windows.Forms.Label
		Me.btnImprimir = New System.Windows.Forms.Button
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grbDados.SuspendLayout()
		Me.SuspendLayout()
		Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btnNovo.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnNovo.Image = CType(resources.GetObject("btnNovo.Image"), System.Drawing.Image)
		Me.btnNovo.Location = New System.Drawing.Point(8, 416)
		Me.btnNovo.Name = "btnNovo"
		Me.btnNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnNovo.Size = New System.Drawing.Size(53, 57)
		Me.btnNovo.TabIndex = 18
		Me.btnNovo.Text = "&Novo"
		Me.btnNovo.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.btnNovo, "Cria um novo registro.")
		Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnAlterar.BackColor = System.Drawing.SystemColors.Control
		Me.btnAlterar.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnAlterar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnAlterar.Image = CType(resources.GetObject("btnAlterar.Image"), System.Drawing.Image)
		Me.btnAlterar.Location = New System.Drawing.Point(68, 416)
		Me.btnAlterar.Name = "btnAlterar"
		Me.btnAlterar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnAlterar.Size = New System.Drawing.Size(53, 57)
		Me.btnAlterar.TabIndex = 19
		Me.btnAlterar.Text = "&Alterar"
		Me.btnAlterar.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.btnAlterar, "Altera o registro atual.")
		Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnExcluir.BackColor = System.Drawing.SystemColors.Control
		Me.btnExcluir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnExcluir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnExcluir.Image = CType(resources.GetObject("btnExcluir.Image"), System.Drawing.Image)
		Me.btnExcluir.Location = New System.Drawing.Point(128, 416)
		Me.btnExcluir.Name = "btnExcluir"
		Me.btnExcluir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnExcluir.Size = New System.Drawing.Size(53, 57)
		Me.btnExcluir.TabIndex = 20
		Me.btnExcluir.Text = "&Excluir"
		Me.btnExcluir.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.btnExcluir, "Exclui o registro atual.")
		Me.btnPesquisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnPesquisa.BackColor = System.Drawing.SystemColors.Control
		Me.btnPesquisa.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPesquisa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPesquisa.Image = CType(resources.GetObject("btnPesquisa.Image"), System.Drawing.Image)
		Me.btnPesquisa.Location = New System.Drawing.Point(672, 12)
		Me.btnPesquisa.Name = "btnPesquisa"
		Me.btnPesquisa.Size = New System.Drawing.Size(53, 57)
		Me.btnPesquisa.TabIndex = 16
		Me.btnPesquisa.Text = "&Pesq."
		Me.btnPesquisa.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.btnPesquisa, "Pesquisa Caixa Aberto e/ou Fechado.")
		Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnSair.BackColor = System.Drawing.SystemColors.Control
		Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(248, 416)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSair.Size = New System.Drawing.Size(53, 57)
		Me.btnSair.TabIndex = 22
		Me.btnSair.Text = "&Sair"
		Me.btnSair.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
		Me.btnPesquisaPortador.Image = CType(resources.GetObject("btnPesquisaPortador.Image"), System.Drawing.Image)
		Me.btnPesquisaPortador.Location = New System.Drawing.Point(496, 72)
		Me.btnPesquisaPortador.Name = "btnPesquisaPortador"
		Me.btnPesquisaPortador.Size = New System.Drawing.Size(44, 24)
		Me.btnPesquisaPortador.TabIndex = 19
		Me.btnPesquisaPortador.Text = "..."
		Me.ToolTip1.SetToolTip(Me.btnPesquisaPortador, "Seleciona outro Portador Financeiro")
		Me.dgDados.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.dgDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dgDados.CaptionVisible = False
		Me.dgDados.DataMember = ""
		Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dgDados.Location = New System.Drawing.Point(8, 108)
		Me.dgDados.Name = "dgDados"
		Me.dgDados.ReadOnly = True
		Me.dgDados.Size = New System.Drawing.Size(735, 280)
		Me.dgDados.TabIndex = 17
		Me.grbDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grbDados.Controls.Add(Me.btnPesquisaPortador)
		Me.grbDados.Controls.Add(Me.lblPortador)
		Me.grbDados.Controls.Add(Me.Label6)
		Me.grbDados.Controls.Add(Me.cboFuncionario)
		Me.grbDados.Controls.Add(Me.lblPeriodo)
		Me.grbDados.Controls.Add(Me.lblHoraAbertura)
		Me.grbDados.Controls.Add(Me.lblHoraFechamento)
		Me.grbDados.Controls.Add(Me.lblDataFechamento)
		Me.grbDados.Controls.Add(Me.lblDataAbertura)
		Me.grbDados.Controls.Add(Me.Label8)
		Me.grbDados.Controls.Add(Me.Label7)
		Me.grbDados.Controls.Add(Me.Label4)
		Me.grbDados.Controls.Add(Me._Label3_6)
		Me.grbDados.Controls.Add(Me._Label3_4)
		Me.grbDados.Controls.Add(Me.Label2)
		Me.grbDados.Controls.Add(Me.btnPesquisa)
		Me.grbDados.Location = New System.Drawing.Point(8, 4)
		Me.grbDados.Name = "grbDados"
		Me.grbDados.Size = New System.Drawing.Size(732, 100)
		Me.grbDados.TabIndex = 0
		Me.grbDados.TabStop = False
		Me.lblPortador.BackColor = System.Drawing.Color.White
		Me.lblPortador.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPortador.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblPortador.Location = New System.Drawing.Point(136, 76)
		Me.lblPortador.Name = "lblPortador"
		Me.lblPortador.Size = New System.Drawing.Size(352, 18)
		Me.lblPortador.TabIndex = 18
		Me.lblPortador.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(12, 76)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(121, 18)
		Me.Label6.TabIndex = 17
		Me.Label6.Text = "P&ortador Financeiro"
		Me.cboFuncionario.Location = New System.Drawing.Point(136, 52)
		Me.cboFuncionario.Name = "cboFuncionario"
		Me.cboFuncionario.Size = New System.Drawing.Size(352, 21)
		Me.cboFuncionario.TabIndex = 10
		Me.lblPeriodo.BackColor = System.Drawing.Color.White
		Me.lblPeriodo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblPeriodo.Location = New System.Drawing.Point(604, 12)
		Me.lblPeriodo.Name = "lblPeriodo"
		Me.lblPeriodo.Size = New System.Drawing.Size(20, 18)
		Me.lblPeriodo.TabIndex = 6
		Me.lblPeriodo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblHoraAbertura.BackColor = System.Drawing.Color.White
		Me.lblHoraAbertura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblHoraAbertura.Location = New System.Drawing.Point(388, 12)
		Me.lblHoraAbertura.Name = "lblHoraAbertura"
		Me.lblHoraAbertura.Size = New System.Drawing.Size(56, 18)
		Me.lblHoraAbertura.TabIndex = 4
		Me.lblHoraAbertura.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblHoraFechamento.BackColor = System.Drawing.Color.White
		Me.lblHoraFechamento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblHoraFechamento.Location = New System.Drawing.Point(388, 32)
		Me.lblHoraFechamento.Name = "lblHoraFechamento"
		Me.lblHoraFechamento.Size = New System.Drawing.Size(56, 18)
		Me.lblHoraFechamento.TabIndex = 15
		Me.lblHoraFechamento.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblDataFechamento.BackColor = System.Drawing.Color.White
		Me.lblDataFechamento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblDataFechamento.Location = New System.Drawing.Point(136, 32)
		Me.lblDataFechamento.Name = "lblDataFechamento"
		Me.lblDataFechamento.Size = New System.Drawing.Size(72, 18)
		Me.lblDataFechamento.TabIndex = 13
		Me.lblDataFechamento.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblDataAbertura.BackColor = System.Drawing.Color.White
		Me.lblDataAbertura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblDataAbertura.Location = New System.Drawing.Point(136, 12)
		Me.lblDataAbertura.Name = "lblDataAbertura"
		Me.lblDataAbertura.Size = New System.Drawing.Size(72, 18)
		Me.lblDataAbertura.TabIndex = 2
		Me.lblDataAbertura.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(260, 32)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(121, 18)
		Me.Label8.TabIndex = 14
		Me.Label8.Text = "Hora do Fechamento"
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(12, 32)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(121, 18)
		Me.Label7.TabIndex = 12
		Me.Label7.Text = "Data do Fechamento"
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(260, 12)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(121, 18)
		Me.Label4.TabIndex = 3
		Me.Label4.Text = "Hora de Abertura"
		Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_6.Location = New System.Drawing.Point(532, 12)
		Me._Label3_6.Name = "_Label3_6"
		Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_6.Size = New System.Drawing.Size(68, 18)
		Me._Label3_6.TabIndex = 5
		Me._Label3_6.Text = "Período"
		Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
		Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_4.Location = New System.Drawing.Point(10, 12)
		Me._Label3_4.Name = "_Label3_4"
		Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_4.Size = New System.Drawing.Size(121, 18)
		Me._Label3_4.TabIndex = 1
		Me._Label3_4.Text = "Data de Abertura"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(12, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(121, 18)
		Me.Label2.TabIndex = 9
		Me.Label2.Text = "Código do Funcionário"
		Me.lblEntrada.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblEntrada.BackColor = System.Drawing.Color.White
		Me.lblEntrada.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblEntrada.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblEntrada.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.lblEntrada.Location = New System.Drawing.Point(260, 388)
		Me.lblEntrada.Name = "lblEntrada"
		Me.lblEntrada.Size = New System.Drawing.Size(70, 23)
		Me.lblEntrada.TabIndex = 37
		Me.lblEntrada.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblSaida.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblSaida.BackColor = System.Drawing.Color.White
		Me.lblSaida.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblSaida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSaida.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.lblSaida.Location = New System.Drawing.Point(332, 388)
		Me.lblSaida.Name = "lblSaida"
		Me.lblSaida.Size = New System.Drawing.Size(70, 23)
		Me.lblSaida.TabIndex = 38
		Me.lblSaida.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblDiferenca.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblDiferenca.BackColor = System.Drawing.Color.White
		Me.lblDiferenca.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblDiferenca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDiferenca.ForeColor = System.Drawing.Color.Black
		Me.lblDiferenca.Location = New System.Drawing.Point(404, 388)
		Me.lblDiferenca.Name = "lblDiferenca"
		Me.lblDiferenca.Size = New System.Drawing.Size(70, 23)
		Me.lblDiferenca.TabIndex = 39
		Me.lblDiferenca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lblDescDiferenca.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblDescDiferenca.BackColor = System.Drawing.SystemColors.Control
		Me.lblDescDiferenca.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDescDiferenca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescDiferenca.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescDiferenca.Location = New System.Drawing.Point(476, 388)
		Me.lblDescDiferenca.Name = "lblDescDiferenca"
		Me.lblDescDiferenca.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDescDiferenca.Size = New System.Drawing.Size(121, 23)
		Me.lblDescDiferenca.TabIndex = 40
		Me.btnImprimir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
		Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
		Me.btnImprimir.Location = New System.Drawing.Point(188, 416)
		Me.btnImprimir.Name = "btnImprimir"
		Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
		Me.btnImprimir.TabIndex = 21
		Me.btnImprimir.Text = "&Imp."
		Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(748, 478)
		Me.Controls.Add(Me.btnImprimir)
		Me.Controls.Add(Me.lblDescDiferenca)
		Me.Controls.Add(Me.lblDiferenca)
		Me.Controls.Add(Me.lblSaida)
		Me.Controls.Add(Me.lblEntrada)
		Me.Controls.Add(Me.grbDados)
		Me.Controls.Add(Me.btnNovo)
		Me.Controls.Add(Me.btnAlterar)
		Me.Controls.Add(Me.btnExcluir)
		Me.Controls.Add(Me.btnSair)
		Me.Controls.Add(Me.dgDados)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(11, 19)
		Me.Name = "MovimentoFinanceiro"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Movimento Financeiro"
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grbDados.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Friend WithEvents dgDados As System.Windows.Forms.DataGrid
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents _Label3_6 As System.Windows.Forms.Label
	Public WithEvents _Label3_4 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents lblDataAbertura As System.Windows.Forms.Label
	Friend WithEvents lblDataFechamento As System.Windows.Forms.Label
	Friend WithEvents lblHoraFechamento As System.Windows.Forms.Label
	Friend WithEvents lblHoraAbertura As System.Windows.Forms.Label
	Friend WithEvents lblPeriodo As System.Windows.Forms.Label
	Public WithEvents btnNovo As System.Windows.Forms.Button
	Public WithEvents btnAlterar As System.Windows.Forms.Button
	Public WithEvents btnExcluir As System.Windows.Forms.Button
	Public WithEvents btnPesquisa As System.Windows.Forms.Button
	Public WithEvents btnSair As System.Windows.Forms.Button
	Friend WithEvents grbDados As System.Windows.Forms.GroupBox
	Friend WithEvents lblEntrada As System.Windows.Forms.Label
	Friend WithEvents lblSaida As System.Windows.Forms.Label
	Friend WithEvents lblDiferenca As System.Windows.Forms.Label
	Public WithEvents lblDescDiferenca As System.Windows.Forms.Label
	Public WithEvents btnImprimir As System.Windows.Forms.Button
	Friend WithEvents cboFuncionario As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
	Friend WithEvents lblPortador As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents btnPesquisaPortador As System.Windows.Forms.Button
#End Region 
	Public ToolTip1 As System.Windows.Forms.ToolTip
End Class
