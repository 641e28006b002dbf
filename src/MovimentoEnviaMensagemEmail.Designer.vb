Partial Class MovimentoEnviaMensagemEmail
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents gpbDados As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents txtDestinatario As System.Windows.Forms.TextBox
    Public WithEvents txtRemetente As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtAssunto As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtMensagem As System.Windows.Forms.TextBox
    Public WithEvents txtResposta As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboMensagemPor As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoMensagem As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboRemetente As System.Windows.Forms.ComboBox
    Friend WithEvents cboDestinatario As System.Windows.Forms.ComboBox
    Friend WithEvents btnConsultaDestinatario As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoEnviaMensagemEmail))
        Me.gpbDados = New System.Windows.Forms.GroupBox
        Me.btnConsultaDestinatario = New System.Windows.Forms.Button
        Me.cboDestinatario = New System.Windows.Forms.ComboBox
        Me.cboRemetente = New System.Windows.Forms.ComboBox
        Me.cboTipoMensagem = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboMensagemPor = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtResposta = New System.Windows.Forms.TextBox
        Me.txtMensagem = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAssunto = New System.Windows.Forms.TextBox
        Me.txtDestinatario = New System.Windows.Forms.TextBox
        Me.txtRemetente = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.gpbDados.SuspendLayout()
        Me.SuspendLayout()
        '
        'gpbDados
        '
        Me.gpbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbDados.Controls.Add(Me.btnConsultaDestinatario)
        Me.gpbDados.Controls.Add(Me.cboDestinatario)
        Me.gpbDados.Controls.Add(Me.cboRemetente)
        Me.gpbDados.Controls.Add(Me.cboTipoMensagem)
        Me.gpbDados.Controls.Add(Me.Label3)
        Me.gpbDados.Controls.Add(Me.cboMensagemPor)
        Me.gpbDados.Controls.Add(Me.Label2)
        Me.gpbDados.Controls.Add(Me.txtResposta)
        Me.gpbDados.Controls.Add(Me.txtMensagem)
        Me.gpbDados.Controls.Add(Me.Label1)
        Me.gpbDados.Controls.Add(Me.txtAssunto)
        Me.gpbDados.Controls.Add(Me.txtDestinatario)
        Me.gpbDados.Controls.Add(Me.txtRemetente)
        Me.gpbDados.Controls.Add(Me.Label9)
        Me.gpbDados.Controls.Add(Me.Label8)
        Me.gpbDados.Controls.Add(Me.Label4)
        Me.gpbDados.Location = New System.Drawing.Point(4, 3)
        Me.gpbDados.Name = "gpbDados"
        Me.gpbDados.Size = New System.Drawing.Size(496, 401)
        Me.gpbDados.TabIndex = 0
        Me.gpbDados.TabStop = False
        '
        'btnConsultaDestinatario
        '
        Me.btnConsultaDestinatario.Location = New System.Drawing.Point(328, 140)
        Me.btnConsultaDestinatario.Name = "btnConsultaDestinatario"
        Me.btnConsultaDestinatario.Size = New System.Drawing.Size(52, 20)
        Me.btnConsultaDestinatario.TabIndex = 16
        Me.btnConsultaDestinatario.Text = "..."
        '
        'cboDestinatario
        '
        Me.cboDestinatario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDestinatario.Location = New System.Drawing.Point(216, 88)
        Me.cboDestinatario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestinatario.Name = "cboDestinatario"
        Me.cboDestinatario.Size = New System.Drawing.Size(276, 21)
        Me.cboDestinatario.TabIndex = 15
        '
        'cboRemetente
        '
        Me.cboRemetente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRemetente.Location = New System.Drawing.Point(216, 64)
        Me.cboRemetente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRemetente.Name = "cboRemetente"
        Me.cboRemetente.Size = New System.Drawing.Size(276, 21)
        Me.cboRemetente.TabIndex = 14
        '
        'cboTipoMensagem
        '
        Me.cboTipoMensagem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTipoMensagem.Location = New System.Drawing.Point(128, 40)
        Me.cboTipoMensagem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoMensagem.Name = "cboTipoMensagem"
        Me.cboTipoMensagem.Size = New System.Drawing.Size(184, 21)
        Me.cboTipoMensagem.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(116, 17)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Tipo de mensagem"
        '
        'cboMensagemPor
        '
        Me.cboMensagemPor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMensagemPor.Location = New System.Drawing.Point(128, 16)
        Me.cboMensagemPor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMensagemPor.Name = "cboMensagemPor"
        Me.cboMensagemPor.Size = New System.Drawing.Size(184, 21)
        Me.cboMensagemPor.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(116, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Enviar mensagem por"
        '
        'txtResposta
        '
        Me.txtResposta.AcceptsReturn = True
        Me.txtResposta.AutoSize = False
        Me.txtResposta.BackColor = System.Drawing.SystemColors.Window
        Me.txtResposta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResposta.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtResposta.Location = New System.Drawing.Point(8, 348)
        Me.txtResposta.MaxLength = 0
        Me.txtResposta.Multiline = True
        Me.txtResposta.Name = "txtResposta"
        Me.txtResposta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResposta.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtResposta.Size = New System.Drawing.Size(460, 40)
        Me.txtResposta.TabIndex = 9
        Me.txtResposta.Text = ""
        '
        'txtMensagem
        '
        Me.txtMensagem.AcceptsReturn = True
        Me.txtMensagem.AutoSize = False
        Me.txtMensagem.BackColor = System.Drawing.SystemColors.Window
        Me.txtMensagem.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMensagem.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMensagem.Location = New System.Drawing.Point(8, 172)
        Me.txtMensagem.MaxLength = 0
        Me.txtMensagem.Multiline = True
        Me.txtMensagem.Name = "txtMensagem"
        Me.txtMensagem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMensagem.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtMensagem.Size = New System.Drawing.Size(460, 172)
        Me.txtMensagem.TabIndex = 8
        Me.txtMensagem.Text = ""
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(176, 148)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(105, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Mensagem"
        '
        'txtAssunto
        '
        Me.txtAssunto.AcceptsReturn = True
        Me.txtAssunto.AutoSize = False
        Me.txtAssunto.BackColor = System.Drawing.SystemColors.Window
        Me.txtAssunto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAssunto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAssunto.Location = New System.Drawing.Point(128, 112)
        Me.txtAssunto.MaxLength = 40
        Me.txtAssunto.Name = "txtAssunto"
        Me.txtAssunto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAssunto.Size = New System.Drawing.Size(352, 19)
        Me.txtAssunto.TabIndex = 6
        Me.txtAssunto.Text = ""
        '
        'txtDestinatario
        '
        Me.txtDestinatario.AcceptsReturn = True
        Me.txtDestinatario.AutoSize = False
        Me.txtDestinatario.BackColor = System.Drawing.SystemColors.Window
        Me.txtDestinatario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDestinatario.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDestinatario.ForeColor = System.Drawing.Color.Blue
        Me.txtDestinatario.Location = New System.Drawing.Point(128, 88)
        Me.txtDestinatario.MaxLength = 40
        Me.txtDestinatario.Name = "txtDestinatario"
        Me.txtDestinatario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDestinatario.Size = New System.Drawing.Size(340, 19)
        Me.txtDestinatario.TabIndex = 4
        Me.txtDestinatario.Text = "Suporte Técnico Exemplo"
        '
        'txtRemetente
        '
        Me.txtRemetente.AcceptsReturn = True
        Me.txtRemetente.AutoSize = False
        Me.txtRemetente.BackColor = System.Drawing.SystemColors.Window
        Me.txtRemetente.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemetente.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemetente.ForeColor = System.Drawing.Color.Blue
        Me.txtRemetente.Location = New System.Drawing.Point(128, 64)
        Me.txtRemetente.MaxLength = 40
        Me.txtRemetente.Name = "txtRemetente"
        Me.txtRemetente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemetente.Size = New System.Drawing.Size(340, 19)
        Me.txtRemetente.TabIndex = 2
        Me.txtRemetente.Text = "POSTO X"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(116, 17)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Assunto"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(116, 17)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Para (Destinatário)"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(116, 17)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "De (Remetente)"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(64, 412)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 9
        Me.btnOk.Text = "&OK"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(392, 412)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 10
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'MovimentoEnviaMensagemEmail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(504, 478)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gpbDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MovimentoEnviaMensagemEmail"
        Me.Text = "Envia Mensagem por Email"
        Me.gpbDados.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
