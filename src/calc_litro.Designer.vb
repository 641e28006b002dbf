Partial Class calc_litro
	Inherits System.Windows.Forms.Form
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txt_total_venda As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lbl_preco_venda As System.Windows.Forms.Label
	Public WithEvents lbl_quantidade_litros As System.Windows.Forms.Label
	Public WithEvents frmDados As System.Windows.Forms.GroupBox
	Public WithEvents cmd_ok As System.Windows.Forms.Button
	Public WithEvents cmd_cancelar As System.Windows.Forms.Button
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(calc_litro))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_cancelar = New System.Windows.Forms.Button
        Me.frmDados = New System.Windows.Forms.GroupBox
        Me.txt_total_venda = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lbl_preco_venda = New System.Windows.Forms.Label
        Me.lbl_quantidade_litros = New System.Windows.Forms.Label
        Me.frmDados.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd_ok
        '
        Me.cmd_ok.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ok.Image = CType(resources.GetObject("cmd_ok.Image"), System.Drawing.Bitmap)
        Me.cmd_ok.Location = New System.Drawing.Point(7, 108)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd_ok.Size = New System.Drawing.Size(53, 57)
        Me.cmd_ok.TabIndex = 7
        Me.cmd_ok.Text = "&Ok"
        Me.cmd_ok.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_ok, "Confirma o registro atual.")
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_cancelar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_cancelar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_cancelar.Image = CType(resources.GetObject("cmd_cancelar.Image"), System.Drawing.Bitmap)
        Me.cmd_cancelar.Location = New System.Drawing.Point(172, 108)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd_cancelar.Size = New System.Drawing.Size(53, 57)
        Me.cmd_cancelar.TabIndex = 8
        Me.cmd_cancelar.Text = "&Cancelar"
        Me.cmd_cancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmd_cancelar, "Cancela o registro atual.")
        '
        'frmDados
        '
        Me.frmDados.BackColor = System.Drawing.SystemColors.Control
        Me.frmDados.Controls.AddRange(New System.Windows.Forms.Control() {Me.txt_total_venda, Me.Label2, Me.Label1, Me.Label3, Me.lbl_preco_venda, Me.lbl_quantidade_litros})
        Me.frmDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmDados.Location = New System.Drawing.Point(7, 4)
        Me.frmDados.Name = "frmDados"
        Me.frmDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmDados.Size = New System.Drawing.Size(217, 97)
        Me.frmDados.TabIndex = 0
        Me.frmDados.TabStop = False
        '
        'txt_total_venda
        '
        Me.txt_total_venda.AcceptsReturn = True
        Me.txt_total_venda.AutoSize = False
        Me.txt_total_venda.BackColor = System.Drawing.SystemColors.Window
        Me.txt_total_venda.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_total_venda.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_total_venda.Location = New System.Drawing.Point(142, 44)
        Me.txt_total_venda.MaxLength = 10
        Me.txt_total_venda.Name = "txt_total_venda"
        Me.txt_total_venda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_total_venda.Size = New System.Drawing.Size(67, 19)
        Me.txt_total_venda.TabIndex = 4
        Me.txt_total_venda.Text = ""
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(7, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(133, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "&Total do valor da venda"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(133, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Preço de venda"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3.Location = New System.Drawing.Point(7, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(133, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Quantidade de litros"
        '
        'lbl_preco_venda
        '
        Me.lbl_preco_venda.BackColor = System.Drawing.Color.White
        Me.lbl_preco_venda.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_preco_venda.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_preco_venda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_preco_venda.Location = New System.Drawing.Point(142, 16)
        Me.lbl_preco_venda.Name = "lbl_preco_venda"
        Me.lbl_preco_venda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_preco_venda.Size = New System.Drawing.Size(67, 21)
        Me.lbl_preco_venda.TabIndex = 2
        '
        'lbl_quantidade_litros
        '
        Me.lbl_quantidade_litros.BackColor = System.Drawing.Color.White
        Me.lbl_quantidade_litros.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_quantidade_litros.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_quantidade_litros.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_quantidade_litros.Location = New System.Drawing.Point(142, 68)
        Me.lbl_quantidade_litros.Name = "lbl_quantidade_litros"
        Me.lbl_quantidade_litros.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_quantidade_litros.Size = New System.Drawing.Size(67, 21)
        Me.lbl_quantidade_litros.TabIndex = 6
        '
        'calc_litro
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(230, 171)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.frmDados, Me.cmd_ok, Me.cmd_cancelar})
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(222, 186)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "calc_litro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Calcula Quantidade de Litros"
        Me.frmDados.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
