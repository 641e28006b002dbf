Partial Class InformaPortadorFinanceiro
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(InformaPortadorFinanceiro))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.grbDados = New System.Windows.Forms.GroupBox
		Me.cboFinanceiro = New sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtCodigo = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.dgDados = New System.Windows.Forms.DataGrid
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grbDados.SuspendLayout()
		CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.grbDados.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.grbDados.Controls.Add(Me.cboFinanceiro)
		Me.grbDados.Controls.Add(Me.Label1)
		Me.grbDados.Controls.Add(Me.txtCodigo)
		Me.grbDados.Controls.Add(Me.Label2)
		Me.grbDados.Controls.Add(Me.dgDados)
		Me.grbDados.Location = New System.Drawing.Point(4, 4)
		Me.grbDados.Name = "grbDados"
		Me.grbDados.Size = New System.Drawing.Size(372, 424)
		Me.grbDados.TabIndex = 0
		Me.grbDados.TabStop = False
		Me.cboFinanceiro.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.cboFinanceiro.Location = New System.Drawing.Point(56, 400)
		Me.cboFinanceiro.Name = "cboFinanceiro"
		Me.cboFinanceiro.Size = New System.Drawing.Size(308, 21)
		Me.cboFinanceiro.TabIndex = 5
		Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(56, 380)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(162, 21)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "&Nome do Portador Financeiro"
		Me.txtCodigo.AcceptsReturn = True
		Me.txtCodigo.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.txtCodigo.AutoSize = False
		Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodigo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodigo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodigo.Location = New System.Drawing.Point(8, 400)
		Me.txtCodigo.MaxLength = 6
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodigo.Size = New System.Drawing.Size(36, 19)
		Me.txtCodigo.TabIndex = 3
		Me.txtCodigo.Text = ""
		Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 380)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(44, 21)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "&Código"
		Me.dgDados.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.dgDados.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.dgDados.CaptionVisible = False
		Me.dgDados.DataMember = ""
		Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dgDados.Location = New System.Drawing.Point(8, 12)
		Me.dgDados.Name = "dgDados"
		Me.dgDados.ReadOnly = True
		Me.dgDados.Size = New System.Drawing.Size(356, 364)
		Me.dgDados.TabIndex = 1
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(382, 432)
		Me.Controls.Add(Me.grbDados)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(11, 19)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "InformaPortadorFinanceiro"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Seleciona Portador Financeiro"
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grbDados.ResumeLayout(False)
		CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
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
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents grbDados As System.Windows.Forms.GroupBox
	Public WithEvents txtCodigo As System.Windows.Forms.TextBox
	Friend WithEvents dgDados As System.Windows.Forms.DataGrid
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cboFinanceiro As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
#End Region 
End Class
