Partial Class MovAlteraPrecoAutomacao
	Inherits System.Windows.Forms.Form
	
	'Descartar substituições de formulário para limpar a lista de componentes.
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
	Public WithEvents frm_dados As System.Windows.Forms.GroupBox
	Public WithEvents cmd_sair As System.Windows.Forms.Button
	Public WithEvents cmd_cancelar As System.Windows.Forms.Button
	Public WithEvents cmd_ok As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtPrecoNovo As System.Windows.Forms.TextBox
    Public WithEvents txtPrecoAtual As System.Windows.Forms.TextBox
    Public WithEvents cboCombustivel As System.Windows.Forms.ComboBox
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
	'Observação: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovAlteraPrecoAutomacao))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd_sair = New System.Windows.Forms.Button
        Me.cmd_cancelar = New System.Windows.Forms.Button
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.frm_dados = New System.Windows.Forms.GroupBox
        Me.txtPrecoNovo = New System.Windows.Forms.TextBox
        Me.txtPrecoAtual = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboCombustivel = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblMensagem = New System.Windows.Forms.Label
        Me.frm_dados.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd_sair
        '
        Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Image)
        Me.cmd_sair.Location = New System.Drawing.Point(700, 180)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sair.Size = New System.Drawing.Size(53, 57)
        Me.cmd_sair.TabIndex = 9
        Me.cmd_sair.Text = "&Sair"
        Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Image)
        Me.cmd_cancelar.Location = New System.Drawing.Point(68, 180)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_cancelar.TabIndex = 8
        Me.cmd_cancelar.Text = "&Cancelar"
        Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Image)
        Me.cmd_ok.Location = New System.Drawing.Point(8, 180)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
        Me.cmd_ok.TabIndex = 7
        Me.cmd_ok.Text = "&Ok"
        Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
        '
        'frm_dados
        '
        Me.frm_dados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
        Me.frm_dados.Controls.Add(Me.txtPrecoNovo)
        Me.frm_dados.Controls.Add(Me.txtPrecoAtual)
        Me.frm_dados.Controls.Add(Me.Label3)
        Me.frm_dados.Controls.Add(Me.cboCombustivel)
        Me.frm_dados.Controls.Add(Me.Label2)
        Me.frm_dados.Controls.Add(Me.Label1)
        Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_dados.Location = New System.Drawing.Point(8, 4)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_dados.Size = New System.Drawing.Size(743, 168)
        Me.frm_dados.TabIndex = 0
        Me.frm_dados.TabStop = False
        '
        'txtPrecoNovo
        '
        Me.txtPrecoNovo.AcceptsReturn = True
        Me.txtPrecoNovo.AutoSize = False
        Me.txtPrecoNovo.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrecoNovo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrecoNovo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrecoNovo.Location = New System.Drawing.Point(208, 80)
        Me.txtPrecoNovo.MaxLength = 13
        Me.txtPrecoNovo.Name = "txtPrecoNovo"
        Me.txtPrecoNovo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrecoNovo.Size = New System.Drawing.Size(73, 21)
        Me.txtPrecoNovo.TabIndex = 6
        Me.txtPrecoNovo.Text = ""
        '
        'txtPrecoAtual
        '
        Me.txtPrecoAtual.AcceptsReturn = True
        Me.txtPrecoAtual.AutoSize = False
        Me.txtPrecoAtual.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrecoAtual.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrecoAtual.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrecoAtual.Location = New System.Drawing.Point(208, 48)
        Me.txtPrecoAtual.MaxLength = 13
        Me.txtPrecoAtual.Name = "txtPrecoAtual"
        Me.txtPrecoAtual.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrecoAtual.Size = New System.Drawing.Size(73, 21)
        Me.txtPrecoAtual.TabIndex = 4
        Me.txtPrecoAtual.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(192, 21)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "&Novo Preço"
        '
        'cboCombustivel
        '
        Me.cboCombustivel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCombustivel.BackColor = System.Drawing.SystemColors.Window
        Me.cboCombustivel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCombustivel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCombustivel.Location = New System.Drawing.Point(208, 16)
        Me.cboCombustivel.Name = "cboCombustivel"
        Me.cboCombustivel.Size = New System.Drawing.Size(356, 21)
        Me.cboCombustivel.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(192, 21)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Preço Atual"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(192, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "&Combustível"
        '
        'lblMensagem
        '
        Me.lblMensagem.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblMensagem.Location = New System.Drawing.Point(4, 244)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(752, 36)
        Me.lblMensagem.TabIndex = 10
        Me.lblMensagem.Text = "lblMensagem"
        '
        'MovAlteraPrecoAutomacao
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_sair
        Me.ClientSize = New System.Drawing.Size(760, 286)
        Me.Controls.Add(Me.lblMensagem)
        Me.Controls.Add(Me.frm_dados)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.cmd_cancelar)
        Me.Controls.Add(Me.cmd_ok)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "MovAlteraPrecoAutomacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Altera Preço de Combustível da Automação"
        Me.frm_dados.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	
End Class
