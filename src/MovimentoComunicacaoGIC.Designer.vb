Partial Public Class MovimentoComunicacaoGIC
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

    Friend WithEvents lblAcompanhamento As System.Windows.Forms.Label
    Friend WithEvents gpbDados As System.Windows.Forms.GroupBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtgComunicacao As System.Windows.Forms.DataGrid
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblModalidade As System.Windows.Forms.Label
    Friend WithEvents lblRemetente As System.Windows.Forms.Label
    Friend WithEvents lblCriadaEm As System.Windows.Forms.Label
    Friend WithEvents lblAssunto As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents lblPrioridade As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents grpbComunicacao As System.Windows.Forms.GroupBox
    Public WithEvents txtMensagem As System.Windows.Forms.TextBox
    Friend WithEvents btnSair As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoComunicacaoGIC))
        Me.gpbDados = New System.Windows.Forms.GroupBox
        Me.lblAcompanhamento = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPrioridade = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblAssunto = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblCriadaEm = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblRemetente = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblModalidade = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMensagem = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.grpbComunicacao = New System.Windows.Forms.GroupBox
        Me.dtgComunicacao = New System.Windows.Forms.DataGrid
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.gpbDados.SuspendLayout()
        Me.grpbComunicacao.SuspendLayout()
        CType(Me.dtgComunicacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpbDados
        '
        Me.gpbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbDados.Controls.Add(Me.lblAcompanhamento)
        Me.gpbDados.Controls.Add(Me.Label7)
        Me.gpbDados.Controls.Add(Me.lblPrioridade)
        Me.gpbDados.Controls.Add(Me.Label2)
        Me.gpbDados.Controls.Add(Me.lblAssunto)
        Me.gpbDados.Controls.Add(Me.Label5)
        Me.gpbDados.Controls.Add(Me.lblCriadaEm)
        Me.gpbDados.Controls.Add(Me.Label6)
        Me.gpbDados.Controls.Add(Me.lblRemetente)
        Me.gpbDados.Controls.Add(Me.Label4)
        Me.gpbDados.Controls.Add(Me.lblModalidade)
        Me.gpbDados.Controls.Add(Me.Label3)
        Me.gpbDados.Controls.Add(Me.txtMensagem)
        Me.gpbDados.Location = New System.Drawing.Point(4, 8)
        Me.gpbDados.Name = "gpbDados"
        Me.gpbDados.Size = New System.Drawing.Size(912, 388)
        Me.gpbDados.TabIndex = 0
        Me.gpbDados.TabStop = False
        '
        'lblAcompanhamento
        '
        Me.lblAcompanhamento.BackColor = System.Drawing.Color.White
        Me.lblAcompanhamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAcompanhamento.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcompanhamento.ForeColor = System.Drawing.Color.Blue
        Me.lblAcompanhamento.Location = New System.Drawing.Point(168, 72)
        Me.lblAcompanhamento.Name = "lblAcompanhamento"
        Me.lblAcompanhamento.Size = New System.Drawing.Size(216, 24)
        Me.lblAcompanhamento.TabIndex = 27
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(156, 24)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Acompanhamento"
        '
        'lblPrioridade
        '
        Me.lblPrioridade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPrioridade.BackColor = System.Drawing.Color.White
        Me.lblPrioridade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrioridade.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrioridade.ForeColor = System.Drawing.Color.Blue
        Me.lblPrioridade.Location = New System.Drawing.Point(688, 16)
        Me.lblPrioridade.Name = "lblPrioridade"
        Me.lblPrioridade.Size = New System.Drawing.Size(216, 24)
        Me.lblPrioridade.TabIndex = 25
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(576, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(108, 24)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Prioridade"
        '
        'lblAssunto
        '
        Me.lblAssunto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAssunto.BackColor = System.Drawing.Color.White
        Me.lblAssunto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAssunto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAssunto.ForeColor = System.Drawing.Color.Blue
        Me.lblAssunto.Location = New System.Drawing.Point(136, 144)
        Me.lblAssunto.Name = "lblAssunto"
        Me.lblAssunto.Size = New System.Drawing.Size(768, 24)
        Me.lblAssunto.TabIndex = 23
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(124, 24)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Assunto"
        '
        'lblCriadaEm
        '
        Me.lblCriadaEm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCriadaEm.BackColor = System.Drawing.Color.White
        Me.lblCriadaEm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCriadaEm.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCriadaEm.ForeColor = System.Drawing.Color.Blue
        Me.lblCriadaEm.Location = New System.Drawing.Point(688, 44)
        Me.lblCriadaEm.Name = "lblCriadaEm"
        Me.lblCriadaEm.Size = New System.Drawing.Size(216, 24)
        Me.lblCriadaEm.TabIndex = 21
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(576, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(108, 24)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Criada Em"
        '
        'lblRemetente
        '
        Me.lblRemetente.BackColor = System.Drawing.Color.White
        Me.lblRemetente.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRemetente.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemetente.ForeColor = System.Drawing.Color.Blue
        Me.lblRemetente.Location = New System.Drawing.Point(168, 44)
        Me.lblRemetente.Name = "lblRemetente"
        Me.lblRemetente.Size = New System.Drawing.Size(344, 24)
        Me.lblRemetente.TabIndex = 19
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(156, 24)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Enviado por"
        '
        'lblModalidade
        '
        Me.lblModalidade.BackColor = System.Drawing.Color.White
        Me.lblModalidade.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblModalidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModalidade.ForeColor = System.Drawing.Color.Blue
        Me.lblModalidade.Location = New System.Drawing.Point(168, 16)
        Me.lblModalidade.Name = "lblModalidade"
        Me.lblModalidade.Size = New System.Drawing.Size(216, 24)
        Me.lblModalidade.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(156, 24)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Modalidade"
        '
        'txtMensagem
        '
        Me.txtMensagem.AcceptsReturn = True
        Me.txtMensagem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMensagem.AutoSize = False
        Me.txtMensagem.BackColor = System.Drawing.SystemColors.Window
        Me.txtMensagem.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMensagem.ForeColor = System.Drawing.Color.Blue
        Me.txtMensagem.Location = New System.Drawing.Point(8, 172)
        Me.txtMensagem.MaxLength = 0
        Me.txtMensagem.Multiline = True
        Me.txtMensagem.Name = "txtMensagem"
        Me.txtMensagem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMensagem.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMensagem.Size = New System.Drawing.Size(896, 207)
        Me.txtMensagem.TabIndex = 8
        Me.txtMensagem.Text = ""
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(64, 436)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "&OK"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(828, 436)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 10
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpbComunicacao
        '
        Me.grpbComunicacao.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbComunicacao.Controls.Add(Me.dtgComunicacao)
        Me.grpbComunicacao.Location = New System.Drawing.Point(8, 4)
        Me.grpbComunicacao.Name = "grpbComunicacao"
        Me.grpbComunicacao.Size = New System.Drawing.Size(908, 400)
        Me.grpbComunicacao.TabIndex = 11
        Me.grpbComunicacao.TabStop = False
        '
        'dtgComunicacao
        '
        Me.dtgComunicacao.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgComunicacao.DataMember = ""
        Me.dtgComunicacao.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgComunicacao.Location = New System.Drawing.Point(4, 12)
        Me.dtgComunicacao.Name = "dtgComunicacao"
        Me.dtgComunicacao.Size = New System.Drawing.Size(900, 384)
        Me.dtgComunicacao.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(928, 428)
        Me.TabControl1.TabIndex = 12
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpbComunicacao)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(920, 402)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Relação das Comunicações"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gpbDados)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(920, 402)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Detalhe da Comunicação"
        '
        'MovimentoComunicacaoGIC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(940, 502)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MovimentoComunicacaoGIC"
        Me.Text = "Gerenciador de Integração Corporativa"
        Me.gpbDados.ResumeLayout(False)
        Me.grpbComunicacao.ResumeLayout(False)
        CType(Me.dtgComunicacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
