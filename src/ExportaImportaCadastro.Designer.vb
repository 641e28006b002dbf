Partial Class ExportaImportaCadastro
    Inherits System.Windows.Forms.Form

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub
  Friend WithEvents grpbTabela As System.Windows.Forms.GroupBox
  Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents cboUnidade As System.Windows.Forms.ComboBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbtImporta As System.Windows.Forms.RadioButton
    Friend WithEvents rbtExporta As System.Windows.Forms.RadioButton
    'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ExportaImportaCadastro))
        Me.grpbTabela = New System.Windows.Forms.GroupBox
        Me.rbtExporta = New System.Windows.Forms.RadioButton
        Me.rbtImporta = New System.Windows.Forms.RadioButton
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboUnidade = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.grpbTabela.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpbTabela
        '
        Me.grpbTabela.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbTabela.Controls.Add(Me.rbtExporta)
        Me.grpbTabela.Controls.Add(Me.rbtImporta)
        Me.grpbTabela.Location = New System.Drawing.Point(4, 4)
        Me.grpbTabela.Name = "grpbTabela"
        Me.grpbTabela.Size = New System.Drawing.Size(568, 40)
        Me.grpbTabela.TabIndex = 0
        Me.grpbTabela.TabStop = False
        '
        'rbtExporta
        '
        Me.rbtExporta.Location = New System.Drawing.Point(288, 12)
        Me.rbtExporta.Name = "rbtExporta"
        Me.rbtExporta.Size = New System.Drawing.Size(144, 24)
        Me.rbtExporta.TabIndex = 2
        Me.rbtExporta.Text = "Exporta Cadastro"
        '
        'rbtImporta
        '
        Me.rbtImporta.Location = New System.Drawing.Point(12, 12)
        Me.rbtImporta.Name = "rbtImporta"
        Me.rbtImporta.Size = New System.Drawing.Size(144, 24)
        Me.rbtImporta.TabIndex = 1
        Me.rbtImporta.Text = "Importa Cadastro"
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(412, 108)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 7
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(132, 108)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(49, 57)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cboUnidade)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(568, 44)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Unidade Secundária"
        '
        'cboUnidade
        '
        Me.cboUnidade.BackColor = System.Drawing.SystemColors.Window
        Me.cboUnidade.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUnidade.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnidade.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUnidade.Location = New System.Drawing.Point(64, 15)
        Me.cboUnidade.Name = "cboUnidade"
        Me.cboUnidade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUnidade.Size = New System.Drawing.Size(248, 21)
        Me.cboUnidade.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(49, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "&Unidade"
        '
        'ExportaImportaCadastro
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 170)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.grpbTabela)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ExportaImportaCadastro"
        Me.Text = "Exporta / Importa Cadastro"
        Me.grpbTabela.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
