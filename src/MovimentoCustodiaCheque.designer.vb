Partial Class MovimentoCustodiaCheque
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

    Friend WithEvents gpbDados As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtgDados As DataGridTeste
    Friend WithEvents txtDataFinal As System.Windows.Forms.TextBox
    Friend WithEvents txtDataInicial As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnMarcaTudo As System.Windows.Forms.Button
    Friend WithEvents btnDescmarcaTudo As System.Windows.Forms.Button
    Friend WithEvents rbtDataEmissao As System.Windows.Forms.RadioButton
    Friend WithEvents rbtDataVencimento As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblTotalValor As System.Windows.Forms.Label
    Friend WithEvents lblTotalQtd As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoCustodiaCheque))
        Me.gpbDados = New System.Windows.Forms.GroupBox
        Me.rbtDataVencimento = New System.Windows.Forms.RadioButton
        Me.rbtDataEmissao = New System.Windows.Forms.RadioButton
        Me.btnDescmarcaTudo = New System.Windows.Forms.Button
        Me.btnMarcaTudo = New System.Windows.Forms.Button
        Me.dtgDados = New DataGridTeste
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtDataFinal = New System.Windows.Forms.TextBox
        Me.txtDataInicial = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblTotalValor = New System.Windows.Forms.Label
        Me.lblTotalQtd = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.gpbDados.SuspendLayout()
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpbDados
        '
        Me.gpbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbDados.Controls.Add(Me.Label1)
        Me.gpbDados.Controls.Add(Me.Label4)
        Me.gpbDados.Controls.Add(Me.lblTotalValor)
        Me.gpbDados.Controls.Add(Me.lblTotalQtd)
        Me.gpbDados.Controls.Add(Me.rbtDataVencimento)
        Me.gpbDados.Controls.Add(Me.rbtDataEmissao)
        Me.gpbDados.Controls.Add(Me.btnDescmarcaTudo)
        Me.gpbDados.Controls.Add(Me.btnMarcaTudo)
        Me.gpbDados.Controls.Add(Me.dtgDados)
        Me.gpbDados.Controls.Add(Me.Label7)
        Me.gpbDados.Controls.Add(Me.Label11)
        Me.gpbDados.Controls.Add(Me.txtDataFinal)
        Me.gpbDados.Controls.Add(Me.txtDataInicial)
        Me.gpbDados.Location = New System.Drawing.Point(4, 3)
        Me.gpbDados.Name = "gpbDados"
        Me.gpbDados.Size = New System.Drawing.Size(680, 401)
        Me.gpbDados.TabIndex = 0
        Me.gpbDados.TabStop = False
        '
        'rbtDataVencimento
        '
        Me.rbtDataVencimento.Checked = True
        Me.rbtDataVencimento.Location = New System.Drawing.Point(300, 16)
        Me.rbtDataVencimento.Name = "rbtDataVencimento"
        Me.rbtDataVencimento.Size = New System.Drawing.Size(180, 16)
        Me.rbtDataVencimento.TabIndex = 11
        Me.rbtDataVencimento.TabStop = True
        Me.rbtDataVencimento.Text = "Data de Vencimento"
        '
        'rbtDataEmissao
        '
        Me.rbtDataEmissao.Location = New System.Drawing.Point(12, 16)
        Me.rbtDataEmissao.Name = "rbtDataEmissao"
        Me.rbtDataEmissao.Size = New System.Drawing.Size(180, 16)
        Me.rbtDataEmissao.TabIndex = 10
        Me.rbtDataEmissao.Text = "Data de Emissão"
        '
        'btnDescmarcaTudo
        '
        Me.btnDescmarcaTudo.Location = New System.Drawing.Point(572, 36)
        Me.btnDescmarcaTudo.Name = "btnDescmarcaTudo"
        Me.btnDescmarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnDescmarcaTudo.TabIndex = 8
        Me.btnDescmarcaTudo.Text = "Desmarca &Todos"
        '
        'btnMarcaTudo
        '
        Me.btnMarcaTudo.Location = New System.Drawing.Point(468, 36)
        Me.btnMarcaTudo.Name = "btnMarcaTudo"
        Me.btnMarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnMarcaTudo.TabIndex = 7
        Me.btnMarcaTudo.Text = "&Marca Todos"
        '
        'dtgDados
        '
        Me.dtgDados.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dtgDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgDados.CaptionVisible = False
        Me.dtgDados.DataMember = ""
        Me.dtgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgDados.Location = New System.Drawing.Point(8, 64)
        Me.dtgDados.Name = "dtgDados"
        Me.dtgDados.Size = New System.Drawing.Size(668, 308)
        Me.dtgDados.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(304, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 20)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Data &Final"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 20)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "&Data Inicial"
        '
        'txtDataFinal
        '
        Me.txtDataFinal.Location = New System.Drawing.Point(368, 36)
        Me.txtDataFinal.Name = "txtDataFinal"
        Me.txtDataFinal.Size = New System.Drawing.Size(80, 20)
        Me.txtDataFinal.TabIndex = 4
        Me.txtDataFinal.Text = ""
        '
        'txtDataInicial
        '
        Me.txtDataInicial.Location = New System.Drawing.Point(152, 36)
        Me.txtDataInicial.Name = "txtDataInicial"
        Me.txtDataInicial.Size = New System.Drawing.Size(80, 20)
        Me.txtDataInicial.TabIndex = 2
        Me.txtDataInicial.Text = ""
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(180, 412)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(53, 57)
        Me.btnOk.TabIndex = 10
        Me.btnOk.Text = "&OK"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(440, 412)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 12
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(396, 376)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 20)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Total"
        '
        'lblTotalValor
        '
        Me.lblTotalValor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalValor.BackColor = System.Drawing.Color.White
        Me.lblTotalValor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalValor.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalValor.Location = New System.Drawing.Point(440, 372)
        Me.lblTotalValor.Name = "lblTotalValor"
        Me.lblTotalValor.Size = New System.Drawing.Size(78, 23)
        Me.lblTotalValor.TabIndex = 28
        Me.lblTotalValor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalQtd
        '
        Me.lblTotalQtd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalQtd.BackColor = System.Drawing.Color.White
        Me.lblTotalQtd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalQtd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalQtd.ForeColor = System.Drawing.Color.Blue
        Me.lblTotalQtd.Location = New System.Drawing.Point(144, 372)
        Me.lblTotalQtd.Name = "lblTotalQtd"
        Me.lblTotalQtd.Size = New System.Drawing.Size(78, 23)
        Me.lblTotalQtd.TabIndex = 27
        Me.lblTotalQtd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(60, 376)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Quantidade"
        '
        'MovimentoCustodiaCheque
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(688, 478)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.gpbDados)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MovimentoCustodiaCheque"
        Me.Text = "Custódia de Cheques"
        Me.gpbDados.ResumeLayout(False)
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
