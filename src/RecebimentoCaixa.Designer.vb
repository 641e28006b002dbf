Partial Class RecebimentoCaixa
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents gpbDados As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents dtgDados As DataGridTeste
    Friend WithEvents btnDescmarcaTudo As System.Windows.Forms.Button
    Friend WithEvents btnMarcaTudo As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(RecebimentoCaixa))
        Me.gpbDados = New System.Windows.Forms.GroupBox
        Me.dtgDados = New sgp_cadastro.DataGridTeste
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnDescmarcaTudo = New System.Windows.Forms.Button
        Me.btnMarcaTudo = New System.Windows.Forms.Button
        Me.gpbDados.SuspendLayout()
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpbDados
        '
        Me.gpbDados.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.gpbDados.Controls.Add(Me.dtgDados)
        Me.gpbDados.Location = New System.Drawing.Point(4, 3)
        Me.gpbDados.Name = "gpbDados"
        Me.gpbDados.Size = New System.Drawing.Size(552, 361)
        Me.gpbDados.TabIndex = 0
        Me.gpbDados.TabStop = False
        '
        'dtgDados
        '
        Me.dtgDados.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
        Me.dtgDados.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        Me.dtgDados.CaptionVisible = False
        Me.dtgDados.DataMember = ""
        Me.dtgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgDados.Location = New System.Drawing.Point(8, 16)
        Me.dtgDados.Name = "dtgDados"
        Me.dtgDados.Size = New System.Drawing.Size(540, 340)
        Me.dtgDados.TabIndex = 8
        '
        'btnOk
        '
        Me.btnOk.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(64, 372)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "&OK"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSair
        '
        Me.btnSair.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(448, 372)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 9
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnDescmarcaTudo
        '
        Me.btnDescmarcaTudo.Location = New System.Drawing.Point(288, 368)
        Me.btnDescmarcaTudo.Name = "btnDescmarcaTudo"
        Me.btnDescmarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnDescmarcaTudo.TabIndex = 11
        Me.btnDescmarcaTudo.Text = "Desmarca &Todos"
        '
        'btnMarcaTudo
        '
        Me.btnMarcaTudo.Location = New System.Drawing.Point(184, 368)
        Me.btnMarcaTudo.Name = "btnMarcaTudo"
        Me.btnMarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnMarcaTudo.TabIndex = 10
        Me.btnMarcaTudo.Text = "&Marca Todos"
        '
        'RecebimentoCaixa
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(560, 438)
        Me.Controls.Add(Me.btnDescmarcaTudo)
        Me.Controls.Add(Me.btnMarcaTudo)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gpbDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RecebimentoCaixa"
        Me.Text = "Recebimento de Caixa"
        Me.gpbDados.ResumeLayout(False)
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
