<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmissaoInventarioContabil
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
    Friend WithEvents grpDados As System.Windows.Forms.GroupBox
    Public WithEvents btnImprimir As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents txtDataEmissao As System.Windows.Forms.TextBox
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkExclusivoConveniencia As System.Windows.Forms.CheckBox
    Friend WithEvents chkExclusivoPosto As System.Windows.Forms.CheckBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkImprimeSemEstoque As System.Windows.Forms.CheckBox
    Friend WithEvents cboTipoPreco As System.Windows.Forms.ComboBox
    Friend WithEvents cboGrupo As System.Windows.Forms.ComboBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(EmissaoInventarioContabil))
        Me.grpDados = New System.Windows.Forms.GroupBox
        Me.chkImprimeSemEstoque = New System.Windows.Forms.CheckBox
        Me.cboGrupo = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkExclusivoConveniencia = New System.Windows.Forms.CheckBox
        Me.chkExclusivoPosto = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboTipoPreco = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDataEmissao = New System.Windows.Forms.TextBox
        Me._Label3_1 = New System.Windows.Forms.Label
        Me.btnImprimir = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.grpDados.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpDados
        '
        Me.grpDados.Controls.Add(Me.chkImprimeSemEstoque)
        Me.grpDados.Controls.Add(Me.cboGrupo)
        Me.grpDados.Controls.Add(Me.Label3)
        Me.grpDados.Controls.Add(Me.chkExclusivoConveniencia)
        Me.grpDados.Controls.Add(Me.chkExclusivoPosto)
        Me.grpDados.Controls.Add(Me.Label2)
        Me.grpDados.Controls.Add(Me.cboTipoPreco)
        Me.grpDados.Controls.Add(Me.Label1)
        Me.grpDados.Controls.Add(Me.txtDataEmissao)
        Me.grpDados.Controls.Add(Me._Label3_1)
        Me.grpDados.Location = New System.Drawing.Point(8, 4)
        Me.grpDados.Name = "grpDados"
        Me.grpDados.Size = New System.Drawing.Size(532, 148)
        Me.grpDados.TabIndex = 0
        Me.grpDados.TabStop = False
        '
        'chkImprimeSemEstoque
        '
        Me.chkImprimeSemEstoque.Location = New System.Drawing.Point(172, 120)
        Me.chkImprimeSemEstoque.Name = "chkImprimeSemEstoque"
        Me.chkImprimeSemEstoque.Size = New System.Drawing.Size(304, 20)
        Me.chkImprimeSemEstoque.TabIndex = 28
        Me.chkImprimeSemEstoque.Text = "Imprime produtos sem quantidade no estoque"
        '
        'cboGrupo
        '
        Me.cboGrupo.Location = New System.Drawing.Point(172, 68)
        Me.cboGrupo.Name = "cboGrupo"
        Me.cboGrupo.Size = New System.Drawing.Size(352, 21)
        Me.cboGrupo.TabIndex = 27
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(160, 17)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "&Grupo"
        '
        'chkExclusivoConveniencia
        '
        Me.chkExclusivoConveniencia.Location = New System.Drawing.Point(348, 94)
        Me.chkExclusivoConveniencia.Name = "chkExclusivoConveniencia"
        Me.chkExclusivoConveniencia.Size = New System.Drawing.Size(160, 20)
        Me.chkExclusivoConveniencia.TabIndex = 24
        Me.chkExclusivoConveniencia.Text = "Exclusivo da conveniência"
        '
        'chkExclusivoPosto
        '
        Me.chkExclusivoPosto.Location = New System.Drawing.Point(172, 94)
        Me.chkExclusivoPosto.Name = "chkExclusivoPosto"
        Me.chkExclusivoPosto.Size = New System.Drawing.Size(160, 20)
        Me.chkExclusivoPosto.TabIndex = 23
        Me.chkExclusivoPosto.Text = "Exclusivo do posto"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(160, 17)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "&Imprimir produto"
        '
        'cboTipoPreco
        '
        Me.cboTipoPreco.Location = New System.Drawing.Point(172, 40)
        Me.cboTipoPreco.Name = "cboTipoPreco"
        Me.cboTipoPreco.Size = New System.Drawing.Size(128, 21)
        Me.cboTipoPreco.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(160, 17)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "&Tipo de Preço"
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
        Me.txtDataEmissao.TabIndex = 19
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
        Me._Label3_1.TabIndex = 18
        Me._Label3_1.Text = "Data da &emissão"
        '
        'btnImprimir
        '
        Me.btnImprimir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnImprimir.BackColor = System.Drawing.SystemColors.Control
        Me.btnImprimir.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnImprimir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnImprimir.Image = CType(resources.GetObject("btnImprimir.Image"), System.Drawing.Image)
        Me.btnImprimir.Location = New System.Drawing.Point(148, 159)
        Me.btnImprimir.Name = "btnImprimir"
        Me.btnImprimir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnImprimir.Size = New System.Drawing.Size(53, 57)
        Me.btnImprimir.TabIndex = 57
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
        Me.btnSair.Location = New System.Drawing.Point(304, 159)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 56
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'EmissaoInventarioContabil
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(548, 222)
        Me.Controls.Add(Me.btnImprimir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EmissaoInventarioContabil"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emissão do Inventário Contábil"
        Me.grpDados.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
