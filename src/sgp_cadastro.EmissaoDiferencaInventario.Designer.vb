<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class EmissaoDiferencaInventario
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
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkExclusivoConveniencia As System.Windows.Forms.CheckBox
    Friend WithEvents chkExclusivoPosto As System.Windows.Forms.CheckBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboGrupo As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDataFinal As System.Windows.Forms.TextBox
    Friend WithEvents txtDataInicial As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmissaoDiferencaInventario))
        Me.grpDados = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtDataFinal = New System.Windows.Forms.TextBox()
        Me.txtDataInicial = New System.Windows.Forms.TextBox()
        Me.cboGrupo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkExclusivoConveniencia = New System.Windows.Forms.CheckBox()
        Me.chkExclusivoPosto = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDataEmissao = New System.Windows.Forms.TextBox()
        Me._Label3_1 = New System.Windows.Forms.Label()
        Me.btnImprimir = New System.Windows.Forms.Button()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.grpDados.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDados
        '
        Me.grpDados.Controls.Add(Me.Label7)
        Me.grpDados.Controls.Add(Me.Label11)
        Me.grpDados.Controls.Add(Me.txtDataFinal)
        Me.grpDados.Controls.Add(Me.txtDataInicial)
        Me.grpDados.Controls.Add(Me.cboGrupo)
        Me.grpDados.Controls.Add(Me.Label3)
        Me.grpDados.Controls.Add(Me.chkExclusivoConveniencia)
        Me.grpDados.Controls.Add(Me.chkExclusivoPosto)
        Me.grpDados.Controls.Add(Me.Label2)
        Me.grpDados.Controls.Add(Me.txtDataEmissao)
        Me.grpDados.Controls.Add(Me._Label3_1)
        Me.grpDados.Location = New System.Drawing.Point(8, 4)
        Me.grpDados.Name = "grpDados"
        Me.grpDados.Size = New System.Drawing.Size(532, 112)
        Me.grpDados.TabIndex = 0
        Me.grpDados.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(320, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 20)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Data &Final"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(160, 20)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "&Data Inicial"
        '
        'txtDataFinal
        '
        Me.txtDataFinal.Location = New System.Drawing.Point(444, 40)
        Me.txtDataFinal.Name = "txtDataFinal"
        Me.txtDataFinal.Size = New System.Drawing.Size(73, 20)
        Me.txtDataFinal.TabIndex = 6
        Me.txtDataFinal.Text = ""
        '
        'txtDataInicial
        '
        Me.txtDataInicial.Location = New System.Drawing.Point(172, 40)
        Me.txtDataInicial.Name = "txtDataInicial"
        Me.txtDataInicial.Size = New System.Drawing.Size(73, 20)
        Me.txtDataInicial.TabIndex = 4
        Me.txtDataInicial.Text = ""
        '
        'cboGrupo
        '
        Me.cboGrupo.Location = New System.Drawing.Point(172, 64)
        Me.cboGrupo.Name = "cboGrupo"
        Me.cboGrupo.Size = New System.Drawing.Size(352, 21)
        Me.cboGrupo.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(160, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "&Grupo"
        '
        'chkExclusivoConveniencia
        '
        Me.chkExclusivoConveniencia.Location = New System.Drawing.Point(360, 88)
        Me.chkExclusivoConveniencia.Name = "chkExclusivoConveniencia"
        Me.chkExclusivoConveniencia.Size = New System.Drawing.Size(160, 20)
        Me.chkExclusivoConveniencia.TabIndex = 11
        Me.chkExclusivoConveniencia.Text = "Exclusivo da conveniência"
        '
        'chkExclusivoPosto
        '
        Me.chkExclusivoPosto.Location = New System.Drawing.Point(172, 88)
        Me.chkExclusivoPosto.Name = "chkExclusivoPosto"
        Me.chkExclusivoPosto.Size = New System.Drawing.Size(160, 20)
        Me.chkExclusivoPosto.TabIndex = 10
        Me.chkExclusivoPosto.Text = "Exclusivo do posto"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(160, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "&Imprimir produto"
        '
        'txtDataEmissao
        '
        Me.txtDataEmissao.AcceptsReturn = True
        Me.txtDataEmissao.AutoSize = False
        Me.txtDataEmissao.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataEmissao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataEmissao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataEmissao.Location = New System.Drawing.Point(172, 16)
        Me.txtDataEmissao.MaxLength = 13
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
        Me._Label3_1.Size = New System.Drawing.Size(160, 17)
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
        Me.btnImprimir.Location = New System.Drawing.Point(160, 119)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
        Me.btnImprimir.TabIndex = 12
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
        Me.btnSair.Location = New System.Drawing.Point(316, 119)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 13
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'EmissaoDiferencaInventario
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(548, 182)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EmissaoDiferencaInventario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão da Diferença de Inventário"
        Me.grpDados.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
