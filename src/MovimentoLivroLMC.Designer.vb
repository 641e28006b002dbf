<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MovimentoLivroLMC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtData = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboCombustivel = New System.Windows.Forms.ComboBox
        Me.dgDados = New System.Windows.Forms.DataGrid
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblAbertura = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblEntrada = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblVenda = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblEscritural = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblFechamento = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblPerdaGanho = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Data"
        '
        'txtData
        '
        Me.txtData.Location = New System.Drawing.Point(90, 12)
        Me.txtData.MaxLength = 10
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(80, 20)
        Me.txtData.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&Combustível"
        '
        'cboCombustivel
        '
        Me.cboCombustivel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCombustivel.Location = New System.Drawing.Point(90, 38)
        Me.cboCombustivel.Name = "cboCombustivel"
        Me.cboCombustivel.Size = New System.Drawing.Size(200, 21)
        Me.cboCombustivel.TabIndex = 3
        '
        'dgDados
        '
        Me.dgDados.CaptionVisible = False
        Me.dgDados.DataMember = ""
        Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDados.Location = New System.Drawing.Point(8, 68)
        Me.dgDados.Name = "dgDados"
        Me.dgDados.Size = New System.Drawing.Size(224, 150)
        Me.dgDados.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(240, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Estoque de Abertura"
        '
        'lblAbertura
        '
        Me.lblAbertura.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAbertura.Location = New System.Drawing.Point(362, 68)
        Me.lblAbertura.Name = "lblAbertura"
        Me.lblAbertura.Size = New System.Drawing.Size(90, 19)
        Me.lblAbertura.TabIndex = 6
        Me.lblAbertura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(240, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "(+) Entradas"
        '
        'lblEntrada
        '
        Me.lblEntrada.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEntrada.Location = New System.Drawing.Point(362, 92)
        Me.lblEntrada.Name = "lblEntrada"
        Me.lblEntrada.Size = New System.Drawing.Size(90, 19)
        Me.lblEntrada.TabIndex = 8
        Me.lblEntrada.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(240, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "(-) Vendas"
        '
        'lblVenda
        '
        Me.lblVenda.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVenda.Location = New System.Drawing.Point(362, 116)
        Me.lblVenda.Name = "lblVenda"
        Me.lblVenda.Size = New System.Drawing.Size(90, 19)
        Me.lblVenda.TabIndex = 10
        Me.lblVenda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(240, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 17)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "(=) Estoque Escritural"
        '
        'lblEscritural
        '
        Me.lblEscritural.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEscritural.Location = New System.Drawing.Point(362, 140)
        Me.lblEscritural.Name = "lblEscritural"
        Me.lblEscritural.Size = New System.Drawing.Size(90, 19)
        Me.lblEscritural.TabIndex = 12
        Me.lblEscritural.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(240, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 17)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Estoque de Fechamento"
        '
        'lblFechamento
        '
        Me.lblFechamento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFechamento.Location = New System.Drawing.Point(362, 164)
        Me.lblFechamento.Name = "lblFechamento"
        Me.lblFechamento.Size = New System.Drawing.Size(90, 19)
        Me.lblFechamento.TabIndex = 14
        Me.lblFechamento.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(240, 190)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 17)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Perdas / Ganhos"
        '
        'lblPerdaGanho
        '
        Me.lblPerdaGanho.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPerdaGanho.Location = New System.Drawing.Point(362, 188)
        Me.lblPerdaGanho.Name = "lblPerdaGanho"
        Me.lblPerdaGanho.Size = New System.Drawing.Size(90, 19)
        Me.lblPerdaGanho.TabIndex = 16
        Me.lblPerdaGanho.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(292, 226)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(78, 28)
        Me.btnOk.TabIndex = 17
        Me.btnOk.Text = "&Ok"
        '
        'btnSair
        '
        Me.btnSair.Location = New System.Drawing.Point(374, 226)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(78, 28)
        Me.btnSair.TabIndex = 18
        Me.btnSair.Text = "&Sair"
        '
        'MovimentoLivroLMC
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(460, 262)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboCombustivel)
        Me.Controls.Add(Me.dgDados)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblAbertura)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblEntrada)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblVenda)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblEscritural)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblFechamento)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblPerdaGanho)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnSair)
        Me.KeyPreview = True
        Me.Name = "MovimentoLivroLMC"
        Me.Text = "Livro de Movimentação de Combustíveis - LMC"
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCombustivel As System.Windows.Forms.ComboBox
    Friend WithEvents dgDados As System.Windows.Forms.DataGrid
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblAbertura As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblEntrada As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblVenda As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblEscritural As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblFechamento As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPerdaGanho As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
End Class
