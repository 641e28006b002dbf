Partial Class consulta_cliente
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

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(consulta_cliente))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_sair = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cbo_campo = New System.Windows.Forms.ComboBox
        Me.txt_condicao = New System.Windows.Forms.TextBox
        Me.cbo_operador = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dgDados = New System.Windows.Forms.DataGrid
        Me.Frame1.SuspendLayout()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_ok
        '
        Me.cmd_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Image)
        Me.cmd_ok.Location = New System.Drawing.Point(468, 8)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ok.Size = New System.Drawing.Size(49, 57)
        Me.cmd_ok.TabIndex = 7
        Me.cmd_ok.Text = "&Ok"
        Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ok, "Inicia a pesquisa selecionada.")
        '
        'cmd_sair
        '
        Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Image)
        Me.cmd_sair.Location = New System.Drawing.Point(524, 8)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sair.Size = New System.Drawing.Size(49, 57)
        Me.cmd_sair.TabIndex = 8
        Me.cmd_sair.Text = "&Sair"
        Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cbo_campo)
        Me.Frame1.Controls.Add(Me.txt_condicao)
        Me.Frame1.Controls.Add(Me.cbo_operador)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(4, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(457, 77)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "S&elecionar por..."
        '
        'cbo_campo
        '
        Me.cbo_campo.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_campo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_campo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_campo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_campo.Location = New System.Drawing.Point(64, 20)
        Me.cbo_campo.Name = "cbo_campo"
        Me.cbo_campo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_campo.Size = New System.Drawing.Size(385, 21)
        Me.cbo_campo.TabIndex = 2
        '
        'txt_condicao
        '
        Me.txt_condicao.AcceptsReturn = True
        Me.txt_condicao.AutoSize = False
        Me.txt_condicao.BackColor = System.Drawing.SystemColors.Window
        Me.txt_condicao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_condicao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_condicao.Location = New System.Drawing.Point(208, 48)
        Me.txt_condicao.MaxLength = 0
        Me.txt_condicao.Name = "txt_condicao"
        Me.txt_condicao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_condicao.Size = New System.Drawing.Size(241, 19)
        Me.txt_condicao.TabIndex = 6
        Me.txt_condicao.Text = ""
        '
        'cbo_operador
        '
        Me.cbo_operador.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_operador.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_operador.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_operador.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_operador.Location = New System.Drawing.Point(64, 48)
        Me.cbo_operador.Name = "cbo_operador"
        Me.cbo_operador.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_operador.Size = New System.Drawing.Size(73, 21)
        Me.cbo_operador.TabIndex = 4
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
        Me.dgDados.TabIndex = 19
        '
        'consulta_cliente
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_sair
        Me.ClientSize = New System.Drawing.Size(577, 358)
        Me.Controls.Add(Me.dgDados)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_sair)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(148, 158)
        Me.Name = "consulta_cliente"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Consulta de Clientes"
        Me.Frame1.ResumeLayout(False)
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Public WithEvents cmd_ok As System.Windows.Forms.Button
    Public WithEvents cmd_sair As System.Windows.Forms.Button
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cbo_campo As System.Windows.Forms.ComboBox
    Public WithEvents txt_condicao As System.Windows.Forms.TextBox
    Public WithEvents cbo_operador As System.Windows.Forms.ComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgDados As System.Windows.Forms.DataGrid
End Class
