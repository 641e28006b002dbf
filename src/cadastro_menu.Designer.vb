Partial Class cadastro_menu
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cadastro_menu))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.frmUsuario = New System.Windows.Forms.GroupBox
		Me.cboUsuario = New System.Windows.Forms.ComboBox
		Me.txt_codigo_usuario = New System.Windows.Forms.TextBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.frm_dados = New System.Windows.Forms.GroupBox
		Me.TreeViewPrograma = New System.Windows.Forms.TreeView
		Me.TreeViewMenu = New System.Windows.Forms.TreeView
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.frmUsuario.SuspendLayout()
		Me.frm_dados.SuspendLayout()
		Me.SuspendLayout()
		Me.frmUsuario.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.frmUsuario.BackColor = System.Drawing.SystemColors.Control
		Me.frmUsuario.Controls.AddRange(New System.Windows.Forms.Control() {Me.cboUsuario, Me.txt_codigo_usuario, Me.Label5})
		Me.frmUsuario.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmUsuario.Location = New System.Drawing.Point(8, 4)
		Me.frmUsuario.Name = "frmUsuario"
		Me.frmUsuario.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmUsuario.Size = New System.Drawing.Size(453, 41)
		Me.frmUsuario.TabIndex = 0
		Me.frmUsuario.TabStop = False
		Me.cboUsuario.BackColor = System.Drawing.SystemColors.Window
		Me.cboUsuario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUsuario.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboUsuario.Location = New System.Drawing.Point(148, 16)
		Me.cboUsuario.Name = "cboUsuario"
		Me.cboUsuario.Size = New System.Drawing.Size(296, 21)
		Me.cboUsuario.TabIndex = 3
		Me.txt_codigo_usuario.AcceptsReturn = True
		Me.txt_codigo_usuario.AutoSize = False
		Me.txt_codigo_usuario.BackColor = System.Drawing.SystemColors.Window
		Me.txt_codigo_usuario.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_codigo_usuario.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_codigo_usuario.Location = New System.Drawing.Point(116, 16)
		Me.txt_codigo_usuario.MaxLength = 2
		Me.txt_codigo_usuario.Name = "txt_codigo_usuario"
		Me.txt_codigo_usuario.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_codigo_usuario.Size = New System.Drawing.Size(25, 19)
		Me.txt_codigo_usuario.TabIndex = 2
		Me.txt_codigo_usuario.Text = ""
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.Label5.Location = New System.Drawing.Point(8, 16)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(105, 17)
		Me.Label5.TabIndex = 1
		Me.Label5.Text = "&Usuário"
		Me.frm_dados.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
		Me.frm_dados.Controls.AddRange(New System.Windows.Forms.Control() {Me.TreeViewPrograma, Me.TreeViewMenu, Me.Label2, Me.Label1})
		Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frm_dados.Location = New System.Drawing.Point(8, 50)
		Me.frm_dados.Name = "frm_dados"
		Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frm_dados.Size = New System.Drawing.Size(597, 377)
		Me.frm_dados.TabIndex = 4
		Me.frm_dados.TabStop = False
		Me.TreeViewPrograma.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
		Me.TreeViewPrograma.ImageIndex = -1
		Me.TreeViewPrograma.Location = New System.Drawing.Point(300, 28)
		Me.TreeViewPrograma.Name = "TreeViewPrograma"
		Me.TreeViewPrograma.SelectedImageIndex = -1
		Me.TreeViewPrograma.Size = New System.Drawing.Size(292, 344)
		Me.TreeViewPrograma.TabIndex = 8
		Me.TreeViewMenu.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.TreeViewMenu.ImageIndex = -1
		Me.TreeViewMenu.Location = New System.Drawing.Point(4, 28)
		Me.TreeViewMenu.Name = "TreeViewMenu"
		Me.TreeViewMenu.SelectedImageIndex = -1
		Me.TreeViewMenu.Size = New System.Drawing.Size(292, 344)
		Me.TreeViewMenu.TabIndex = 6
		Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.Label2.Location = New System.Drawing.Point(304, 10)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(285, 17)
		Me.Label2.TabIndex = 7
		Me.Label2.Text = "&Programas"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
		Me.Label1.Location = New System.Drawing.Point(8, 10)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(285, 17)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "&Menu"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(613, 429)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.frmUsuario, Me.frm_dados})
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(88, 131)
		Me.Name = "cadastro_menu"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Cadastro de Menu Personalizado"
		Me.frmUsuario.ResumeLayout(False)
		Me.frm_dados.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents txt_codigo_usuario As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents frmUsuario As System.Windows.Forms.GroupBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents frm_dados As System.Windows.Forms.GroupBox
	Public WithEvents cboUsuario As System.Windows.Forms.ComboBox
	Friend WithEvents TreeViewMenu As System.Windows.Forms.TreeView
	Friend WithEvents TreeViewPrograma As System.Windows.Forms.TreeView
#End Region
End Class
