Partial Class RecebeDadosEmail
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
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents rbtDadosLMC As System.Windows.Forms.RadioButton
    Friend WithEvents rbtDadosPista As System.Windows.Forms.RadioButton
    Friend WithEvents dtgDados As DataGridTeste
    Friend WithEvents btnProcessaEmail As System.Windows.Forms.Button
    Friend WithEvents btnRecebeEmail As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDataFinal As System.Windows.Forms.TextBox
    Friend WithEvents txtDataInicial As System.Windows.Forms.TextBox
    Friend WithEvents btnDescmarcaTudo As System.Windows.Forms.Button
    Friend WithEvents btnMarcaTudo As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTempoEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtTempoDescompactar As System.Windows.Forms.TextBox
    Friend WithEvents txtTempoBanco As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(RecebeDadosEmail))
        Me.gpbDados = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtDataFinal = New System.Windows.Forms.TextBox
        Me.txtDataInicial = New System.Windows.Forms.TextBox
        Me.dtgDados = New DataGridTeste
        Me.rbtDadosLMC = New System.Windows.Forms.RadioButton
        Me.rbtDadosPista = New System.Windows.Forms.RadioButton
        Me.btnProcessaEmail = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnRecebeEmail = New System.Windows.Forms.Button
        Me.btnDescmarcaTudo = New System.Windows.Forms.Button
        Me.btnMarcaTudo = New System.Windows.Forms.Button
        Me.txtTempoEmail = New System.Windows.Forms.TextBox
        Me.txtTempoDescompactar = New System.Windows.Forms.TextBox
        Me.txtTempoBanco = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.gpbDados.SuspendLayout()
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpbDados
        '
        Me.gpbDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gpbDados.Controls.Add(Me.Label7)
        Me.gpbDados.Controls.Add(Me.Label11)
        Me.gpbDados.Controls.Add(Me.txtDataFinal)
        Me.gpbDados.Controls.Add(Me.txtDataInicial)
        Me.gpbDados.Controls.Add(Me.dtgDados)
        Me.gpbDados.Controls.Add(Me.rbtDadosLMC)
        Me.gpbDados.Controls.Add(Me.rbtDadosPista)
        Me.gpbDados.Location = New System.Drawing.Point(4, 3)
        Me.gpbDados.Name = "gpbDados"
        Me.gpbDados.Size = New System.Drawing.Size(684, 521)
        Me.gpbDados.TabIndex = 0
        Me.gpbDados.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(535, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 20)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Data &Final"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(340, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 20)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Data &Inicial"
        '
        'txtDataFinal
        '
        Me.txtDataFinal.Location = New System.Drawing.Point(599, 20)
        Me.txtDataFinal.Name = "txtDataFinal"
        Me.txtDataFinal.Size = New System.Drawing.Size(80, 20)
        Me.txtDataFinal.TabIndex = 6
        Me.txtDataFinal.Text = ""
        '
        'txtDataInicial
        '
        Me.txtDataInicial.Location = New System.Drawing.Point(408, 20)
        Me.txtDataInicial.Name = "txtDataInicial"
        Me.txtDataInicial.Size = New System.Drawing.Size(80, 20)
        Me.txtDataInicial.TabIndex = 4
        Me.txtDataInicial.Text = ""
        '
        'dtgDados
        '
        Me.dtgDados.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dtgDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dtgDados.CaptionVisible = False
        Me.dtgDados.DataMember = ""
        Me.dtgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgDados.Location = New System.Drawing.Point(0, 44)
        Me.dtgDados.Name = "dtgDados"
        Me.dtgDados.Size = New System.Drawing.Size(676, 470)
        Me.dtgDados.TabIndex = 7
        '
        'rbtDadosLMC
        '
        Me.rbtDadosLMC.Location = New System.Drawing.Point(152, 20)
        Me.rbtDadosLMC.Name = "rbtDadosLMC"
        Me.rbtDadosLMC.Size = New System.Drawing.Size(132, 20)
        Me.rbtDadosLMC.TabIndex = 2
        Me.rbtDadosLMC.Text = "&Dados do &LMC"
        '
        'rbtDadosPista
        '
        Me.rbtDadosPista.Checked = True
        Me.rbtDadosPista.Location = New System.Drawing.Point(12, 18)
        Me.rbtDadosPista.Name = "rbtDadosPista"
        Me.rbtDadosPista.Size = New System.Drawing.Size(132, 20)
        Me.rbtDadosPista.TabIndex = 1
        Me.rbtDadosPista.TabStop = True
        Me.rbtDadosPista.Text = "Dados da &Pista"
        '
        'btnProcessaEmail
        '
        Me.btnProcessaEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnProcessaEmail.Enabled = False
        Me.btnProcessaEmail.Image = CType(resources.GetObject("btnProcessaEmail.Image"), System.Drawing.Image)
        Me.btnProcessaEmail.Location = New System.Drawing.Point(220, 532)
        Me.btnProcessaEmail.Name = "btnProcessaEmail"
        Me.btnProcessaEmail.Size = New System.Drawing.Size(64, 57)
        Me.btnProcessaEmail.TabIndex = 5
        Me.btnProcessaEmail.Text = "&Processa"
        Me.btnProcessaEmail.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(292, 532)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 6
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnRecebeEmail
        '
        Me.btnRecebeEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRecebeEmail.Image = CType(resources.GetObject("btnRecebeEmail.Image"), System.Drawing.Image)
        Me.btnRecebeEmail.Location = New System.Drawing.Point(156, 532)
        Me.btnRecebeEmail.Name = "btnRecebeEmail"
        Me.btnRecebeEmail.Size = New System.Drawing.Size(53, 57)
        Me.btnRecebeEmail.TabIndex = 4
        Me.btnRecebeEmail.Text = "&Recebe"
        Me.btnRecebeEmail.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnDescmarcaTudo
        '
        Me.btnDescmarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDescmarcaTudo.Location = New System.Drawing.Point(8, 570)
        Me.btnDescmarcaTudo.Name = "btnDescmarcaTudo"
        Me.btnDescmarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnDescmarcaTudo.TabIndex = 13
        Me.btnDescmarcaTudo.Text = "Desmarca &Todos"
        '
        'btnMarcaTudo
        '
        Me.btnMarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMarcaTudo.Location = New System.Drawing.Point(8, 534)
        Me.btnMarcaTudo.Name = "btnMarcaTudo"
        Me.btnMarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnMarcaTudo.TabIndex = 12
        Me.btnMarcaTudo.Text = "&Marca Todos"
        '
        'txtTempoEmail
        '
        Me.txtTempoEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTempoEmail.Location = New System.Drawing.Point(392, 524)
        Me.txtTempoEmail.Name = "txtTempoEmail"
        Me.txtTempoEmail.Size = New System.Drawing.Size(80, 20)
        Me.txtTempoEmail.TabIndex = 14
        Me.txtTempoEmail.Text = ""
        '
        'txtTempoDescompactar
        '
        Me.txtTempoDescompactar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTempoDescompactar.Location = New System.Drawing.Point(392, 548)
        Me.txtTempoDescompactar.Name = "txtTempoDescompactar"
        Me.txtTempoDescompactar.Size = New System.Drawing.Size(80, 20)
        Me.txtTempoDescompactar.TabIndex = 15
        Me.txtTempoDescompactar.Text = ""
        '
        'txtTempoBanco
        '
        Me.txtTempoBanco.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTempoBanco.Location = New System.Drawing.Point(392, 572)
        Me.txtTempoBanco.Name = "txtTempoBanco"
        Me.txtTempoBanco.Size = New System.Drawing.Size(80, 20)
        Me.txtTempoBanco.TabIndex = 16
        Me.txtTempoBanco.Text = ""
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(476, 528)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(204, 20)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "&Caixa de Email (Em Segundos)"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(476, 552)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(204, 20)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "&Descompacta Arquivos (Em Segundos)"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(476, 576)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(204, 20)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "&Banco de Dados (Em Segundos)"
        '
        'RecebeDadosEmail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(692, 598)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTempoBanco)
        Me.Controls.Add(Me.txtTempoDescompactar)
        Me.Controls.Add(Me.txtTempoEmail)
        Me.Controls.Add(Me.btnDescmarcaTudo)
        Me.Controls.Add(Me.btnMarcaTudo)
        Me.Controls.Add(Me.btnRecebeEmail)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnProcessaEmail)
        Me.Controls.Add(Me.gpbDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RecebeDadosEmail"
        Me.Text = "Recebe e Processa Dados por Email"
        Me.gpbDados.ResumeLayout(False)
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
