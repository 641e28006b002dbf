<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cadastro_empresa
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
        Me.frm_dados = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_codigo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_nome = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txt_endereco = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_bairro = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt_cidade = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_estado = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txt_telefone = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txt_cgc = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txt_inscricao_estadual = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txt_empresa_global = New System.Windows.Forms.TextBox
        Me.dgDados = New System.Windows.Forms.DataGrid
        Me.cmd_novo = New System.Windows.Forms.Button
        Me.cmd_alterar = New System.Windows.Forms.Button
        Me.cmd_excluir = New System.Windows.Forms.Button
        Me.cmd_sair = New System.Windows.Forms.Button
        Me.cmd_ok = New System.Windows.Forms.Button
        Me.cmd_cancelar = New System.Windows.Forms.Button
        Me.frm_dados.SuspendLayout()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'frm_dados
        '
        Me.frm_dados.Controls.Add(Me.Label1)
        Me.frm_dados.Controls.Add(Me.txt_codigo)
        Me.frm_dados.Controls.Add(Me.Label2)
        Me.frm_dados.Controls.Add(Me.txt_nome)
        Me.frm_dados.Controls.Add(Me.Label3)
        Me.frm_dados.Controls.Add(Me.txt_endereco)
        Me.frm_dados.Controls.Add(Me.Label4)
        Me.frm_dados.Controls.Add(Me.txt_bairro)
        Me.frm_dados.Controls.Add(Me.Label5)
        Me.frm_dados.Controls.Add(Me.txt_cidade)
        Me.frm_dados.Controls.Add(Me.Label6)
        Me.frm_dados.Controls.Add(Me.txt_estado)
        Me.frm_dados.Controls.Add(Me.Label7)
        Me.frm_dados.Controls.Add(Me.txt_telefone)
        Me.frm_dados.Controls.Add(Me.Label8)
        Me.frm_dados.Controls.Add(Me.txt_cgc)
        Me.frm_dados.Controls.Add(Me.Label9)
        Me.frm_dados.Controls.Add(Me.txt_inscricao_estadual)
        Me.frm_dados.Controls.Add(Me.Label10)
        Me.frm_dados.Controls.Add(Me.txt_empresa_global)
        Me.frm_dados.Location = New System.Drawing.Point(8, 4)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.Size = New System.Drawing.Size(440, 196)
        Me.frm_dados.TabIndex = 0
        Me.frm_dados.Text = "Dados"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "&Código"
        '
        'txt_codigo
        '
        Me.txt_codigo.Location = New System.Drawing.Point(110, 16)
        Me.txt_codigo.MaxLength = 4
        Me.txt_codigo.Name = "txt_codigo"
        Me.txt_codigo.Size = New System.Drawing.Size(50, 20)
        Me.txt_codigo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "&Nome"
        '
        'txt_nome
        '
        Me.txt_nome.Location = New System.Drawing.Point(110, 40)
        Me.txt_nome.MaxLength = 50
        Me.txt_nome.Name = "txt_nome"
        Me.txt_nome.Size = New System.Drawing.Size(320, 20)
        Me.txt_nome.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "&Endereço"
        '
        'txt_endereco
        '
        Me.txt_endereco.Location = New System.Drawing.Point(110, 64)
        Me.txt_endereco.MaxLength = 50
        Me.txt_endereco.Name = "txt_endereco"
        Me.txt_endereco.Size = New System.Drawing.Size(320, 20)
        Me.txt_endereco.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "&Bairro"
        '
        'txt_bairro
        '
        Me.txt_bairro.Location = New System.Drawing.Point(110, 88)
        Me.txt_bairro.MaxLength = 30
        Me.txt_bairro.Name = "txt_bairro"
        Me.txt_bairro.Size = New System.Drawing.Size(150, 20)
        Me.txt_bairro.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(268, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Ci&dade"
        '
        'txt_cidade
        '
        Me.txt_cidade.Location = New System.Drawing.Point(316, 88)
        Me.txt_cidade.MaxLength = 30
        Me.txt_cidade.Name = "txt_cidade"
        Me.txt_cidade.Size = New System.Drawing.Size(114, 20)
        Me.txt_cidade.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 17)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "E&stado"
        '
        'txt_estado
        '
        Me.txt_estado.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_estado.Location = New System.Drawing.Point(110, 112)
        Me.txt_estado.MaxLength = 2
        Me.txt_estado.Name = "txt_estado"
        Me.txt_estado.Size = New System.Drawing.Size(30, 20)
        Me.txt_estado.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(160, 116)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 17)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "&Telefone"
        '
        'txt_telefone
        '
        Me.txt_telefone.Location = New System.Drawing.Point(222, 112)
        Me.txt_telefone.MaxLength = 15
        Me.txt_telefone.Name = "txt_telefone"
        Me.txt_telefone.Size = New System.Drawing.Size(100, 20)
        Me.txt_telefone.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 140)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 17)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "C&GC"
        '
        'txt_cgc
        '
        Me.txt_cgc.Location = New System.Drawing.Point(110, 136)
        Me.txt_cgc.MaxLength = 14
        Me.txt_cgc.Name = "txt_cgc"
        Me.txt_cgc.Size = New System.Drawing.Size(120, 20)
        Me.txt_cgc.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(240, 140)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 17)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "&Inscrição Estadual"
        '
        'txt_inscricao_estadual
        '
        Me.txt_inscricao_estadual.Location = New System.Drawing.Point(342, 136)
        Me.txt_inscricao_estadual.MaxLength = 20
        Me.txt_inscricao_estadual.Name = "txt_inscricao_estadual"
        Me.txt_inscricao_estadual.Size = New System.Drawing.Size(88, 20)
        Me.txt_inscricao_estadual.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 164)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 17)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Empresa G&lobal"
        '
        'txt_empresa_global
        '
        Me.txt_empresa_global.Location = New System.Drawing.Point(110, 160)
        Me.txt_empresa_global.MaxLength = 4
        Me.txt_empresa_global.Name = "txt_empresa_global"
        Me.txt_empresa_global.Size = New System.Drawing.Size(50, 20)
        Me.txt_empresa_global.TabIndex = 20
        '
        'dgDados
        '
        Me.dgDados.CaptionVisible = False
        Me.dgDados.DataMember = ""
        Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDados.Location = New System.Drawing.Point(8, 206)
        Me.dgDados.Name = "dgDados"
        Me.dgDados.ReadOnly = True
        Me.dgDados.Size = New System.Drawing.Size(440, 124)
        Me.dgDados.TabIndex = 21
        '
        'cmd_novo
        '
        Me.cmd_novo.Location = New System.Drawing.Point(8, 338)
        Me.cmd_novo.Name = "cmd_novo"
        Me.cmd_novo.Size = New System.Drawing.Size(72, 28)
        Me.cmd_novo.TabIndex = 22
        Me.cmd_novo.Text = "&Novo"
        '
        'cmd_alterar
        '
        Me.cmd_alterar.Location = New System.Drawing.Point(84, 338)
        Me.cmd_alterar.Name = "cmd_alterar"
        Me.cmd_alterar.Size = New System.Drawing.Size(72, 28)
        Me.cmd_alterar.TabIndex = 23
        Me.cmd_alterar.Text = "&Alterar"
        '
        'cmd_excluir
        '
        Me.cmd_excluir.Location = New System.Drawing.Point(160, 338)
        Me.cmd_excluir.Name = "cmd_excluir"
        Me.cmd_excluir.Size = New System.Drawing.Size(72, 28)
        Me.cmd_excluir.TabIndex = 24
        Me.cmd_excluir.Text = "&Excluir"
        '
        'cmd_sair
        '
        Me.cmd_sair.Location = New System.Drawing.Point(236, 338)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.Size = New System.Drawing.Size(72, 28)
        Me.cmd_sair.TabIndex = 25
        Me.cmd_sair.Text = "&Sair"
        '
        'cmd_ok
        '
        Me.cmd_ok.Location = New System.Drawing.Point(300, 338)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(72, 28)
        Me.cmd_ok.TabIndex = 26
        Me.cmd_ok.Text = "&Ok"
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.Location = New System.Drawing.Point(376, 338)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.Size = New System.Drawing.Size(72, 28)
        Me.cmd_cancelar.TabIndex = 27
        Me.cmd_cancelar.Text = "&Cancelar"
        '
        'cadastro_empresa
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(456, 374)
        Me.Controls.Add(Me.frm_dados)
        Me.Controls.Add(Me.dgDados)
        Me.Controls.Add(Me.cmd_novo)
        Me.Controls.Add(Me.cmd_alterar)
        Me.Controls.Add(Me.cmd_excluir)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_cancelar)
        Me.KeyPreview = True
        Me.Name = "cadastro_empresa"
        Me.Text = "Cadastro de Empresa"
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frm_dados.ResumeLayout(False)
        Me.frm_dados.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents frm_dados As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_codigo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_nome As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_endereco As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_bairro As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_cidade As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_estado As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_telefone As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txt_cgc As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt_inscricao_estadual As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt_empresa_global As System.Windows.Forms.TextBox
    Friend WithEvents dgDados As System.Windows.Forms.DataGrid
    Friend WithEvents cmd_novo As System.Windows.Forms.Button
    Friend WithEvents cmd_alterar As System.Windows.Forms.Button
    Friend WithEvents cmd_excluir As System.Windows.Forms.Button
    Friend WithEvents cmd_sair As System.Windows.Forms.Button
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents cmd_cancelar As System.Windows.Forms.Button
End Class
