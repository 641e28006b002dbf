<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class EmissaoAbastecimentoAutomacao
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtBaixado As System.Windows.Forms.RadioButton
    Friend WithEvents rbtAberto As System.Windows.Forms.RadioButton
    Friend WithEvents cboBico As System.Windows.Forms.ComboBox
    Friend WithEvents rbtOrdDataHoraBico As System.Windows.Forms.RadioButton
    Friend WithEvents rbtOrdDataBicoValor As System.Windows.Forms.RadioButton
    Friend WithEvents rbtOrdValorDataBico As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmissaoAbastecimentoAutomacao))
        Me.grpDados = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtOrdValorDataBico = New System.Windows.Forms.RadioButton()
        Me.rbtOrdDataBicoValor = New System.Windows.Forms.RadioButton()
        Me.rbtOrdDataHoraBico = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtBaixado = New System.Windows.Forms.RadioButton()
        Me.rbtAberto = New System.Windows.Forms.RadioButton()
        Me.cboBico = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDataFinal = New System.Windows.Forms.TextBox()
        Me.txtDataInicial = New System.Windows.Forms.TextBox()
        Me.txtDataEmissao = New System.Windows.Forms.TextBox()
        Me._Label3_1 = New System.Windows.Forms.Label()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnSair = New System.Windows.Forms.Button()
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
        Me.grpDados.Controls.Add(Me.GroupBox2)
        Me.grpDados.Controls.Add(Me.GroupBox1)
        Me.grpDados.Controls.Add(Me.cboBico)
        Me.grpDados.Controls.Add(Me.Label1)
        Me.grpDados.Controls.Add(Me.Label7)
        Me.grpDados.Controls.Add(Me.Label11)
        Me.grpDados.Controls.Add(Me.txtDataFinal)
        Me.grpDados.Controls.Add(Me.txtDataInicial)
        Me.grpDados.Controls.Add(Me.txtDataEmissao)
        Me.grpDados.Controls.Add(Me._Label3_1)
        Me.grpDados.Location = New System.Drawing.Point(8, 4)
        Me.grpDados.Name = "grpDados"
        Me.grpDados.Size = New System.Drawing.Size(532, 208)
        Me.grpDados.TabIndex = 0
        Me.grpDados.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtOrdValorDataBico)
        Me.GroupBox2.Controls.Add(Me.rbtOrdDataBicoValor)
        Me.GroupBox2.Controls.Add(Me.rbtOrdDataHoraBico)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 154)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 48)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ordernar Por:"
        '
        'rbtOrdValorDataBico
        '
        Me.rbtOrdValorDataBico.Location = New System.Drawing.Point(392, 17)
        Me.rbtOrdValorDataBico.Name = "rbtOrdValorDataBico"
        Me.rbtOrdValorDataBico.Size = New System.Drawing.Size(120, 24)
        Me.rbtOrdValorDataBico.TabIndex = 19
        Me.rbtOrdValorDataBico.Text = "Valor, Data, Bico"
        '
        'rbtOrdDataBicoValor
        '
        Me.rbtOrdDataBicoValor.Checked = True
        Me.rbtOrdDataBicoValor.Location = New System.Drawing.Point(204, 17)
        Me.rbtOrdDataBicoValor.Name = "rbtOrdDataBicoValor"
        Me.rbtOrdDataBicoValor.Size = New System.Drawing.Size(120, 24)
        Me.rbtOrdDataBicoValor.TabIndex = 18
        Me.rbtOrdDataBicoValor.TabStop = True
        Me.rbtOrdDataBicoValor.Text = "Data, Bico, Valor"
        '
        'rbtOrdDataHoraBico
        '
        Me.rbtOrdDataHoraBico.Location = New System.Drawing.Point(8, 20)
        Me.rbtOrdDataHoraBico.Name = "rbtOrdDataHoraBico"
        Me.rbtOrdDataHoraBico.Size = New System.Drawing.Size(116, 24)
        Me.rbtOrdDataHoraBico.TabIndex = 17
        Me.rbtOrdDataHoraBico.Text = "Data, Hora, Bico"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtBaixado)
        Me.GroupBox1.Controls.Add(Me.rbtAberto)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 48)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'rbtBaixado
        '
        Me.rbtBaixado.Checked = True
        Me.rbtBaixado.Location = New System.Drawing.Point(284, 20)
        Me.rbtBaixado.Name = "rbtBaixado"
        Me.rbtBaixado.Size = New System.Drawing.Size(224, 24)
        Me.rbtBaixado.TabIndex = 15
        Me.rbtBaixado.TabStop = True
        Me.rbtBaixado.Text = "Baixados"
        '
        'rbtAberto
        '
        Me.rbtAberto.Location = New System.Drawing.Point(8, 20)
        Me.rbtAberto.Name = "rbtAberto"
        Me.rbtAberto.Size = New System.Drawing.Size(224, 24)
        Me.rbtAberto.TabIndex = 14
        Me.rbtAberto.Text = "Abertos"
        '
        'cboBico
        '
        Me.cboBico.Location = New System.Drawing.Point(132, 64)
        Me.cboBico.Name = "cboBico"
        Me.cboBico.Size = New System.Drawing.Size(396, 21)
        Me.cboBico.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "&Bico do Abastecimento"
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
        Me.btnImprimir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.Location = New System.Drawing.Point(176, 220)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
        Me.btnImprimir.TabIndex = 20
        Me.btnImprimir.Text = "&Imp."
        Me.btnImprimir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(332, 220)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 21
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EmissaoAbastecimentoAutomacao
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(548, 282)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EmissaoAbastecimentoAutomacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão de Abastecimento Automação"
        Me.grpDados.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
