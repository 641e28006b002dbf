<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class consulta_nota_abastecimento
#Region "Código gerado pelo Windows Form Designer "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Friend WithEvents dgDados As System.Windows.Forms.DataGrid
    Public WithEvents BtnOk As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents cboOperador As System.Windows.Forms.ComboBox
    Public WithEvents txtCondicao As System.Windows.Forms.TextBox
    Public WithEvents cboCampo As System.Windows.Forms.ComboBox
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(consulta_nota_abastecimento))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnOk = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cboOperador = New System.Windows.Forms.ComboBox
        Me.txtCondicao = New System.Windows.Forms.TextBox
        Me.cboCampo = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dgDados = New System.Windows.Forms.DataGrid
        Me.Frame1.SuspendLayout()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnOk
        '
        Me.BtnOk.Anchor = (CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.BtnOk.BackColor = System.Drawing.SystemColors.Control
        Me.BtnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.BtnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnOk.Image = CType(resources.GetObject("BtnOk.Image"), System.Drawing.Image)
        Me.BtnOk.Location = New System.Drawing.Point(468, 8)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BtnOk.Size = New System.Drawing.Size(49, 57)
        Me.BtnOk.TabIndex = 7
        Me.BtnOk.Text = "&Ok"
        Me.BtnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BtnOk, "Inicia a pesquisa selecionada.")
        '
        'btnSair
        '
        Me.btnSair.Anchor = (CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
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
        '
        'Frame1
        '
        Me.Frame1.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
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
        '
        'cboOperador
        '
        Me.cboOperador.BackColor = System.Drawing.SystemColors.Window
        Me.cboOperador.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboOperador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperador.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboOperador.Location = New System.Drawing.Point(64, 48)
        Me.cboOperador.Name = "cboOperador"
        Me.cboOperador.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboOperador.Size = New System.Drawing.Size(73, 21)
        Me.cboOperador.TabIndex = 4
        '
        'txtCondicao
        '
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
        '
        'cboCampo
        '
        Me.cboCampo.BackColor = System.Drawing.SystemColors.Window
        Me.cboCampo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCampo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCampo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCampo.Location = New System.Drawing.Point(64, 20)
        Me.cboCampo.Name = "cboCampo"
        Me.cboCampo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCampo.Size = New System.Drawing.Size(385, 21)
        Me.cboCampo.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(49, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "O&perador"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(156, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(53, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Co&ndição"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(45, 17)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "&Campo"
        '
        'dgDados
        '
        Me.dgDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgDados.CaptionVisible = False
        Me.dgDados.DataMember = ""
        Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDados.Location = New System.Drawing.Point(4, 84)
        Me.dgDados.Name = "dgDados"
        Me.dgDados.ReadOnly = True
        Me.dgDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dgDados.Size = New System.Drawing.Size(568, 268)
        Me.dgDados.TabIndex = 20
        '
        'consulta_nota_abastecimento
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnSair
        Me.ClientSize = New System.Drawing.Size(577, 357)
        Me.Controls.Add(Me.dgDados)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.btnSair)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(142, 87)
        Me.Name = "consulta_nota_abastecimento"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Consulta Nota de Abastecimento"
        Me.Frame1.ResumeLayout(False)
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
