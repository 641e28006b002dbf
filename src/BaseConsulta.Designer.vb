<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class BaseConsulta
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler MyBase.KeyDown, AddressOf BaseConsulta_KeyDown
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
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents btnOk As System.Windows.Forms.Button
	Public WithEvents btnSair As System.Windows.Forms.Button
	Public WithEvents cboOperador As System.Windows.Forms.ComboBox
	Public WithEvents txtCondicao As System.Windows.Forms.TextBox
	Public WithEvents cboCampo As System.Windows.Forms.ComboBox
	Friend WithEvents dtgDados As System.Windows.Forms.DataGrid
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BaseConsulta))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.btnOk = New System.Windows.Forms.Button
		Me.btnSair = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cboOperador = New System.Windows.Forms.ComboBox
		Me.txtCondicao = New System.Windows.Forms.TextBox
		Me.cboCampo = New System.Windows.Forms.ComboBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.dtgDados = New System.Windows.Forms.DataGrid
		Me.Frame1.SuspendLayout()
		CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOk.BackColor = System.Drawing.SystemColors.Control
		Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
		Me.btnOk.Location = New System.Drawing.Point(468, 8)
		Me.btnOk.Name = "btnOk"
		Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnOk.Size = New System.Drawing.Size(49, 57)
		Me.btnOk.TabIndex = 7
		Me.btnOk.Text = "&Ok"
		Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnOk, "Inicia a pesquisa selecionada.")
		Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnSair.BackColor = System.Drawing.SystemColors.Control
		Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
		Me.btnSair.Location = New System.Drawing.Point(524, 8)
		Me.btnSair.Name = "btnSair"
		Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnSair.Size = New System.Drawing.Size(49, 57)
		Me.btnSair.TabIndex = 8
		Me.btnSair.Text = "&Sair"
		Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.btnSair, "Sai e fecha esta janela.")
		Me.Frame1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.cboOperador)
		Me.Frame1.Controls.Add(Me.txtCondicao)
		Me.Frame1.Controls.Add(Me.cboCampo)
		Me.Frame1.Controls.Add(Me.Label4)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(4, 4)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(457, 77)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "S&elecionar por..."
		Me.cboOperador.BackColor = System.Drawing.SystemColors.Window
		Me.cboOperador.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboOperador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboOperador.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboOperador.Location = New System.Drawing.Point(64, 48)
		Me.cboOperador.Name = "cboOperador"
		Me.cboOperador.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboOperador.Size = New System.Drawing.Size(73, 21)
		Me.cboOperador.TabIndex = 4
		Me.txtCondicao.AcceptsReturn = True
		Me.txtCondicao.AutoSize = False
		Me.txtCondicao.BackColor = System.Drawing.SystemColors.Window
		Me.txtCondicao.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCondicao.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCondicao.Location = New System.Drawing.Point(208, 48)
		Me.txtCondicao.MaxLength = 0
		Me.txtCondicao.Name = "txtCondicao"
		Me.txtCondicao.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCondicao.Size = New System.Drawing.Size(241, 19)
		Me.txtCondicao.TabIndex = 6
		Me.txtCondicao.Text = ""
		Me.cboCampo.BackColor = System.Drawing.SystemColors.Window
		Me.cboCampo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboCampo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCampo.Location = New System.Drawing.Point(64, 20)
		Me.cboCampo.Name = "cboCampo"
		Me.cboCampo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCampo.Size = New System.Drawing.Size(385, 21)
		Me.cboCampo.TabIndex = 2
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 52)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(49, 17)
		Me.Label4.TabIndex = 3
		Me.Label4.Text = "O&perador"
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(156, 52)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(53, 17)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Co&ndição"
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(45, 17)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "&Campo"
		Me.dtgDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.dtgDados.CaptionVisible = False
		Me.dtgDados.DataMember = ""
		Me.dtgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dtgDados.Location = New System.Drawing.Point(4, 84)
		Me.dtgDados.Name = "dtgDados"
		Me.dtgDados.ReadOnly = True
		Me.dtgDados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.dtgDados.Size = New System.Drawing.Size(568, 268)
		Me.dtgDados.TabIndex = 20
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnSair
		Me.ClientSize = New System.Drawing.Size(577, 357)
		Me.Controls.Add(Me.dtgDados)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.btnOk)
		Me.Controls.Add(Me.btnSair)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(142, 87)
		Me.Name = "BaseConsulta"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Consulta Base Consulta"
		Me.Frame1.ResumeLayout(False)
		CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
