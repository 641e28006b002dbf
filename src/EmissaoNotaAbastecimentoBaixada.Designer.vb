<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmissaoNotaAbastecimentoBaixada
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtDetalhado As System.Windows.Forms.RadioButton
    Friend WithEvents rbtResumido As System.Windows.Forms.RadioButton
    Public WithEvents cboPeriodoFinal As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents cboPeriodoInicial As System.Windows.Forms.ComboBox
    Public WithEvents _Label3_6 As System.Windows.Forms.Label
    Friend WithEvents cboCliente As System.Windows.Forms.ComboBox
    Friend WithEvents rbtDataBaixa As System.Windows.Forms.RadioButton
    Friend WithEvents rbtDataAbastecimento As System.Windows.Forms.RadioButton
    Friend WithEvents rbtNotaConferida As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmissaoNotaAbastecimentoBaixada))
        Me.grpDados = New System.Windows.Forms.GroupBox
        Me.rbtNotaConferida = New System.Windows.Forms.CheckBox
        Me.cboPeriodoFinal = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboPeriodoInicial = New System.Windows.Forms.ComboBox
        Me._Label3_6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbtResumido = New System.Windows.Forms.RadioButton
        Me.rbtDetalhado = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbtDataBaixa = New System.Windows.Forms.RadioButton
        Me.rbtDataAbastecimento = New System.Windows.Forms.RadioButton
        Me.cboCliente = New System.Windows.Forms.ComboBox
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
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDados
        '
        Me.grpDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDados.Controls.Add(Me.rbtNotaConferida)
        Me.grpDados.Controls.Add(Me.cboPeriodoFinal)
        Me.grpDados.Controls.Add(Me.Label3)
        Me.grpDados.Controls.Add(Me.cboPeriodoInicial)
        Me.grpDados.Controls.Add(Me._Label3_6)
        Me.grpDados.Controls.Add(Me.GroupBox2)
        Me.grpDados.Controls.Add(Me.GroupBox1)
        Me.grpDados.Controls.Add(Me.cboCliente)
        Me.grpDados.Controls.Add(Me.Label1)
        Me.grpDados.Controls.Add(Me.Label7)
        Me.grpDados.Controls.Add(Me.Label11)
        Me.grpDados.Controls.Add(Me.txtDataFinal)
        Me.grpDados.Controls.Add(Me.txtDataInicial)
        Me.grpDados.Controls.Add(Me.txtDataEmissao)
        Me.grpDados.Controls.Add(Me._Label3_1)
        Me.grpDados.Location = New System.Drawing.Point(8, 4)
        Me.grpDados.Name = "grpDados"
        Me.grpDados.Size = New System.Drawing.Size(532, 224)
        Me.grpDados.TabIndex = 0
        Me.grpDados.TabStop = False
        '
        'rbtNotaConferida
        '
        Me.rbtNotaConferida.Location = New System.Drawing.Point(328, 12)
        Me.rbtNotaConferida.Name = "rbtNotaConferida"
        Me.rbtNotaConferida.Size = New System.Drawing.Size(192, 24)
        Me.rbtNotaConferida.TabIndex = 3
        Me.rbtNotaConferida.Text = "&Notas Conferidas"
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
        Me.cboPeriodoFinal.TabIndex = 11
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
        Me.Label3.TabIndex = 10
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
        Me.cboPeriodoInicial.TabIndex = 9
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
        Me._Label3_6.TabIndex = 8
        Me._Label3_6.Text = "&Período Inicial"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtResumido)
        Me.GroupBox2.Controls.Add(Me.rbtDetalhado)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 48)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        '
        'rbtResumido
        '
        Me.rbtResumido.Checked = True
        Me.rbtResumido.Location = New System.Drawing.Point(284, 20)
        Me.rbtResumido.Name = "rbtResumido"
        Me.rbtResumido.Size = New System.Drawing.Size(224, 24)
        Me.rbtResumido.TabIndex = 19
        Me.rbtResumido.TabStop = True
        Me.rbtResumido.Text = "Resumido por Cliente"
        '
        'rbtDetalhado
        '
        Me.rbtDetalhado.Location = New System.Drawing.Point(8, 20)
        Me.rbtDetalhado.Name = "rbtDetalhado"
        Me.rbtDetalhado.Size = New System.Drawing.Size(224, 24)
        Me.rbtDetalhado.TabIndex = 18
        Me.rbtDetalhado.Text = "Detalhado por Nota"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtDataBaixa)
        Me.GroupBox1.Controls.Add(Me.rbtDataAbastecimento)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 116)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 48)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        '
        'rbtDataBaixa
        '
        Me.rbtDataBaixa.Checked = True
        Me.rbtDataBaixa.Location = New System.Drawing.Point(284, 20)
        Me.rbtDataBaixa.Name = "rbtDataBaixa"
        Me.rbtDataBaixa.Size = New System.Drawing.Size(224, 24)
        Me.rbtDataBaixa.TabIndex = 16
        Me.rbtDataBaixa.TabStop = True
        Me.rbtDataBaixa.Text = "Data da Baixa"
        '
        'rbtDataAbastecimento
        '
        Me.rbtDataAbastecimento.Location = New System.Drawing.Point(8, 20)
        Me.rbtDataAbastecimento.Name = "rbtDataAbastecimento"
        Me.rbtDataAbastecimento.Size = New System.Drawing.Size(224, 24)
        Me.rbtDataAbastecimento.TabIndex = 15
        Me.rbtDataAbastecimento.Text = "Data de Abastecimento"
        '
        'cboCliente
        '
        Me.cboCliente.Location = New System.Drawing.Point(132, 92)
        Me.cboCliente.Name = "cboCliente"
        Me.cboCliente.Size = New System.Drawing.Size(396, 21)
        Me.cboCliente.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "&Cliente"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(328, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Data &Final"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(120, 20)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "&Data Inicial"
        '
        'txtDataFinal
        '
        Me.txtDataFinal.Location = New System.Drawing.Point(452, 40)
        Me.txtDataFinal.MaxLength = 8
        Me.txtDataFinal.Name = "txtDataFinal"
        Me.txtDataFinal.Size = New System.Drawing.Size(73, 20)
        Me.txtDataFinal.TabIndex = 7
        Me.txtDataFinal.Text = ""
        '
        'txtDataInicial
        '
        Me.txtDataInicial.Location = New System.Drawing.Point(132, 40)
        Me.txtDataInicial.MaxLength = 8
        Me.txtDataInicial.Name = "txtDataInicial"
        Me.txtDataInicial.Size = New System.Drawing.Size(73, 20)
        Me.txtDataInicial.TabIndex = 5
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
        Me.btnImprimir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.Location = New System.Drawing.Point(176, 236)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
        Me.btnImprimir.TabIndex = 20
        Me.btnImprimir.Text = "&Imp."
        Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(332, 236)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 21
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'EmissaoNotaAbastecimentoBaixada
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(548, 298)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EmissaoNotaAbastecimentoBaixada"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão de Notas de Abastecimento Baixada"
        Me.grpDados.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
