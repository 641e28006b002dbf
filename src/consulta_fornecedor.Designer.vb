<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class consulta_fornecedor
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cbo_operador As System.Windows.Forms.ComboBox
	Public WithEvents txt_condicao As System.Windows.Forms.TextBox
	Public WithEvents cbo_campo As System.Windows.Forms.ComboBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmd_ok As System.Windows.Forms.Button
	Public WithEvents cmd_sair As System.Windows.Forms.Button
	Friend WithEvents dgDados As System.Windows.Forms.DataGrid
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(consulta_fornecedor))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmd_ok = New System.Windows.Forms.Button
		Me.cmd_sair = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cbo_operador = New System.Windows.Forms.ComboBox
		Me.txt_condicao = New System.Windows.Forms.TextBox
		Me.cbo_campo = New System.Windows.Forms.ComboBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.dgDados = New System.Windows.Forms.DataGrid
		Me.Frame1.SuspendLayout()
		CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		cmd_ok.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		cmd_ok.BackColor = System.Drawing.SystemColors.Control
		cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
		cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
		cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Image)
		cmd_ok.Location = New System.Drawing.Point(468, 8)
		cmd_ok.Name = "cmd_ok"
		cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmd_ok.Size = New System.Drawing.Size(49, 57)
		cmd_ok.TabIndex = 7
		cmd_ok.Text = "&Ok"
		cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(cmd_ok, "Inicia a pesquisa selecionada.")
		cmd_sair.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		cmd_sair.BackColor = System.Drawing.SystemColors.Control
		cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
		cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
		cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Image)
		cmd_sair.Location = New System.Drawing.Point(524, 8)
		cmd_sair.Name = "cmd_sair"
		cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
		cmd_sair.Size = New System.Drawing.Size(49, 57)
		cmd_sair.TabIndex = 8
		cmd_sair.Text = "&Sair"
		cmd_sair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(cmd_sair, "Sai e fecha esta janela.")
		Frame1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Frame1.BackColor = System.Drawing.SystemColors.Control
		Frame1.Controls.Add(cbo_operador)
		Frame1.Controls.Add(txt_condicao)
		Frame1.Controls.Add(cbo_campo)
		Frame1.Controls.Add(Label4)
		Frame1.Controls.Add(Label3)
		Frame1.Controls.Add(Label2)
		Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Frame1.Location = New System.Drawing.Point(4, 4)
		Frame1.Name = "Frame1"
		Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Frame1.Size = New System.Drawing.Size(457, 77)
		Frame1.TabIndex = 0
		Frame1.TabStop = False
		Frame1.Text = "S&elecionar por..."
		cbo_operador.BackColor = System.Drawing.SystemColors.Window
		cbo_operador.Cursor = System.Windows.Forms.Cursors.Default
		cbo_operador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		cbo_operador.ForeColor = System.Drawing.SystemColors.WindowText
		cbo_operador.Location = New System.Drawing.Point(64, 48)
		cbo_operador.Name = "cbo_operador"
		cbo_operador.RightToLeft = System.Windows.Forms.RightToLeft.No
		cbo_operador.Size = New System.Drawing.Size(73, 21)
		cbo_operador.TabIndex = 4
		txt_condicao.AcceptsReturn = True
		txt_condicao.AutoSize = False
		txt_condicao.BackColor = System.Drawing.SystemColors.Window
		txt_condicao.Cursor = System.Windows.Forms.Cursors.IBeam
		txt_condicao.ForeColor = System.Drawing.SystemColors.WindowText
		txt_condicao.Location = New System.Drawing.Point(208, 48)
		txt_condicao.MaxLength = 0
		txt_condicao.Name = "txt_condicao"
		txt_condicao.RightToLeft = System.Windows.Forms.RightToLeft.No
		txt_condicao.Size = New System.Drawing.Size(241, 19)
		txt_condicao.TabIndex = 6
		txt_condicao.Text = ""
		cbo_campo.BackColor = System.Drawing.SystemColors.Window
		cbo_campo.Cursor = System.Windows.Forms.Cursors.Default
		cbo_campo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		cbo_campo.ForeColor = System.Drawing.SystemColors.WindowText
		cbo_campo.Location = New System.Drawing.Point(64, 20)
		cbo_campo.Name = "cbo_campo"
		cbo_campo.RightToLeft = System.Windows.Forms.RightToLeft.No
		cbo_campo.Size = New System.Drawing.Size(385, 21)
		cbo_campo.TabIndex = 2
		Label4.BackColor = System.Drawing.SystemColors.Control
		Label4.Cursor = System.Windows.Forms.Cursors.Default
		Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Label4.Location = New System.Drawing.Point(8, 52)
		Label4.Name = "Label4"
		Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label4.Size = New System.Drawing.Size(49, 17)
		Label4.TabIndex = 3
		Label4.Text = "O&perador"
		Label3.BackColor = System.Drawing.SystemColors.Control
		Label3.Cursor = System.Windows.Forms.Cursors.Default
		Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Label3.Location = New System.Drawing.Point(156, 52)
		Label3.Name = "Label3"
		Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label3.Size = New System.Drawing.Size(53, 17)
		Label3.TabIndex = 5
		Label3.Text = "Co&ndição"
		Label2.BackColor = System.Drawing.SystemColors.Control
		Label2.Cursor = System.Windows.Forms.Cursors.Default
		Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Label2.Location = New System.Drawing.Point(8, 24)
		Label2.Name = "Label2"
		Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label2.Size = New System.Drawing.Size(45, 17)
		Label2.TabIndex = 1
		Label2.Text = "&Campo"
		dgDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		dgDados.CaptionVisible = False
		dgDados.DataMember = ""
		dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
		dgDados.Location = New System.Drawing.Point(4, 84)
		dgDados.Name = "dgDados"
		dgDados.ReadOnly = True
		dgDados.RightToLeft = System.Windows.Forms.RightToLeft.No
		dgDados.Size = New System.Drawing.Size(568, 268)
		dgDados.TabIndex = 20
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = cmd_sair
		Me.ClientSize = New System.Drawing.Size(577, 357)
		Me.Controls.Add(dgDados)
		Me.Controls.Add(Frame1)
		Me.Controls.Add(cmd_ok)
		Me.Controls.Add(cmd_sair)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(148, 158)
		Me.Name = "consulta_fornecedor"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Consulta de Fornecedores"
		Frame1.ResumeLayout(False)
		CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
