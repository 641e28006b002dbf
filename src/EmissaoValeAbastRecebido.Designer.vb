Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmissaoValeAbastRecebido
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents rbtDataEmissao As System.Windows.Forms.RadioButton
    Public WithEvents cboPeriodoFinal As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents cboPeriodoInicial As System.Windows.Forms.ComboBox
    Public WithEvents _Label3_6 As System.Windows.Forms.Label
    Friend WithEvents cboFuncionario As System.Windows.Forms.ComboBox
    Friend WithEvents rbtDataRecebimento As System.Windows.Forms.RadioButton
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmissaoValeAbastRecebido))
        Me.grpDados = New System.Windows.Forms.GroupBox
        Me.cboPeriodoFinal = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboPeriodoInicial = New System.Windows.Forms.ComboBox
        Me._Label3_6 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbtDataRecebimento = New System.Windows.Forms.RadioButton
        Me.rbtDataEmissao = New System.Windows.Forms.RadioButton
        Me.cboFuncionario = New System.Windows.Forms.ComboBox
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
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDados
        '
        Me.grpDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpDados.Controls.Add(Me.cboPeriodoFinal)
        Me.grpDados.Controls.Add(Me.Label3)
        Me.grpDados.Controls.Add(Me.cboPeriodoInicial)
        Me.grpDados.Controls.Add(Me._Label3_6)
        Me.grpDados.Controls.Add(Me.GroupBox1)
        Me.grpDados.Controls.Add(Me.cboFuncionario)
        Me.grpDados.Controls.Add(Me.Label1)
        Me.grpDados.Controls.Add(Me.Label7)
        Me.grpDados.Controls.Add(Me.Label11)
        Me.grpDados.Controls.Add(Me.txtDataFinal)
        Me.grpDados.Controls.Add(Me.txtDataInicial)
        Me.grpDados.Controls.Add(Me.txtDataEmissao)
        Me.grpDados.Controls.Add(Me._Label3_1)
        Me.grpDados.Location = New System.Drawing.Point(8, 4)
        Me.grpDados.Name = "grpDados"
        Me.grpDados.Size = New System.Drawing.Size(532, 172)
        Me.grpDados.TabIndex = 0
        Me.grpDados.TabStop = False
        '
        'cboPeriodoFinal
        '
        Me.cboPeriodoFinal.BackColor = System.Drawing.SystemColors.Window
        Me.cboPeriodoFinal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPeriodoFinal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriodoFinal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPeriodoFinal.Location = New System.Drawing.Point(452, 64)
        Me.cboPeriodoFinal.Name = "cboPeriodoFinal"
        Me.cboPeriodoFinal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPeriodoFinal.Size = New System.Drawing.Size(33, 21)
        Me.cboPeriodoFinal.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(328, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(120, 21)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "&Período Final"
        '
        'cboPeriodoInicial
        '
        Me.cboPeriodoInicial.BackColor = System.Drawing.SystemColors.Window
        Me.cboPeriodoInicial.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPeriodoInicial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriodoInicial.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPeriodoInicial.Location = New System.Drawing.Point(132, 64)
        Me.cboPeriodoInicial.Name = "cboPeriodoInicial"
        Me.cboPeriodoInicial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPeriodoInicial.Size = New System.Drawing.Size(33, 21)
        Me.cboPeriodoInicial.TabIndex = 8
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_6.Location = New System.Drawing.Point(8, 64)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(120, 21)
        Me._Label3_6.TabIndex = 7
        Me._Label3_6.Text = "&Período Inicial"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtDataRecebimento)
        Me.GroupBox1.Controls.Add(Me.rbtDataEmissao)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 116)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 48)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'rbtDataRecebimento
        '
        Me.rbtDataRecebimento.Checked = True
        Me.rbtDataRecebimento.Location = New System.Drawing.Point(284, 20)
        Me.rbtDataRecebimento.Name = "rbtDataRecebimento"
        Me.rbtDataRecebimento.Size = New System.Drawing.Size(224, 24)
        Me.rbtDataRecebimento.TabIndex = 15
        Me.rbtDataRecebimento.TabStop = True
        Me.rbtDataRecebimento.Text = "Data de Recebimento"
        '
        'rbtDataEmissao
        '
        Me.rbtDataEmissao.Location = New System.Drawing.Point(8, 20)
        Me.rbtDataEmissao.Name = "rbtDataEmissao"
        Me.rbtDataEmissao.Size = New System.Drawing.Size(224, 24)
        Me.rbtDataEmissao.TabIndex = 14
        Me.rbtDataEmissao.Text = "Data de Emissão"
        '
        'cboFuncionario
        '
        Me.cboFuncionario.Location = New System.Drawing.Point(132, 92)
        Me.cboFuncionario.Name = "cboFuncionario"
        Me.cboFuncionario.Size = New System.Drawing.Size(396, 21)
        Me.cboFuncionario.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "&Funcionário"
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
        Me.btnImprimir.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.Location = New System.Drawing.Point(176, 180)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
        Me.btnImprimir.TabIndex = 20
        Me.btnImprimir.Text = "&Imp."
        Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(332, 180)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 21
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EmissaoValeAbastRecebido
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(548, 242)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EmissaoValeAbastRecebido"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão de Vale Abastecimento Recebido"
        Me.grpDados.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
