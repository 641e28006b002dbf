<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cadastro_funcionario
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
        Me.txt_cargo = New System.Windows.Forms.TextBox
        Me.chk_inativo = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txt_senha = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txt_usuario = New System.Windows.Forms.TextBox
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
        Me.frm_dados.Controls.Add(Me.txt_cargo)
        Me.frm_dados.Controls.Add(Me.chk_inativo)
        Me.frm_dados.Controls.Add(Me.Label4)
        Me.frm_dados.Controls.Add(Me.txt_senha)
        Me.frm_dados.Controls.Add(Me.Label5)
        Me.frm_dados.Controls.Add(Me.txt_usuario)
        Me.frm_dados.Location = New System.Drawing.Point(8, 4)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.Size = New System.Drawing.Size(440, 144)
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
        Me.txt_nome.MaxLength = 40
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
        Me.Label3.Text = "C&argo"
        '
        'txt_cargo
        '
        Me.txt_cargo.Location = New System.Drawing.Point(110, 64)
        Me.txt_cargo.MaxLength = 30
        Me.txt_cargo.Name = "txt_cargo"
        Me.txt_cargo.Size = New System.Drawing.Size(200, 20)
        Me.txt_cargo.TabIndex = 6
        '
        'chk_inativo
        '
        Me.chk_inativo.Location = New System.Drawing.Point(320, 64)
        Me.chk_inativo.Name = "chk_inativo"
        Me.chk_inativo.Size = New System.Drawing.Size(110, 20)
        Me.chk_inativo.TabIndex = 7
        Me.chk_inativo.Text = "&Inativo"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "&Senha"
        '
        'txt_senha
        '
        Me.txt_senha.Location = New System.Drawing.Point(110, 88)
        Me.txt_senha.MaxLength = 20
        Me.txt_senha.Name = "txt_senha"
        Me.txt_senha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_senha.Size = New System.Drawing.Size(120, 20)
        Me.txt_senha.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 17)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Código do &Usuário"
        '
        'txt_usuario
        '
        Me.txt_usuario.Location = New System.Drawing.Point(110, 112)
        Me.txt_usuario.MaxLength = 4
        Me.txt_usuario.Name = "txt_usuario"
        Me.txt_usuario.Size = New System.Drawing.Size(50, 20)
        Me.txt_usuario.TabIndex = 11
        '
        'dgDados
        '
        Me.dgDados.CaptionVisible = False
        Me.dgDados.DataMember = ""
        Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDados.Location = New System.Drawing.Point(8, 154)
        Me.dgDados.Name = "dgDados"
        Me.dgDados.ReadOnly = True
        Me.dgDados.Size = New System.Drawing.Size(440, 150)
        Me.dgDados.TabIndex = 12
        '
        'cmd_novo
        '
        Me.cmd_novo.Location = New System.Drawing.Point(8, 312)
        Me.cmd_novo.Name = "cmd_novo"
        Me.cmd_novo.Size = New System.Drawing.Size(72, 28)
        Me.cmd_novo.TabIndex = 13
        Me.cmd_novo.Text = "&Novo"
        '
        'cmd_alterar
        '
        Me.cmd_alterar.Location = New System.Drawing.Point(84, 312)
        Me.cmd_alterar.Name = "cmd_alterar"
        Me.cmd_alterar.Size = New System.Drawing.Size(72, 28)
        Me.cmd_alterar.TabIndex = 14
        Me.cmd_alterar.Text = "&Alterar"
        '
        'cmd_excluir
        '
        Me.cmd_excluir.Location = New System.Drawing.Point(160, 312)
        Me.cmd_excluir.Name = "cmd_excluir"
        Me.cmd_excluir.Size = New System.Drawing.Size(72, 28)
        Me.cmd_excluir.TabIndex = 15
        Me.cmd_excluir.Text = "&Excluir"
        '
        'cmd_sair
        '
        Me.cmd_sair.Location = New System.Drawing.Point(236, 312)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.Size = New System.Drawing.Size(72, 28)
        Me.cmd_sair.TabIndex = 16
        Me.cmd_sair.Text = "&Sair"
        '
        'cmd_ok
        '
        Me.cmd_ok.Location = New System.Drawing.Point(300, 312)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(72, 28)
        Me.cmd_ok.TabIndex = 17
        Me.cmd_ok.Text = "&Ok"
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.Location = New System.Drawing.Point(376, 312)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.Size = New System.Drawing.Size(72, 28)
        Me.cmd_cancelar.TabIndex = 18
        Me.cmd_cancelar.Text = "&Cancelar"
        '
        'cadastro_funcionario
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(456, 348)
        Me.Controls.Add(Me.frm_dados)
        Me.Controls.Add(Me.dgDados)
        Me.Controls.Add(Me.cmd_novo)
        Me.Controls.Add(Me.cmd_alterar)
        Me.Controls.Add(Me.cmd_excluir)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_cancelar)
        Me.KeyPreview = True
        Me.Name = "cadastro_funcionario"
        Me.Text = "Cadastro de Funcionário"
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
    Friend WithEvents txt_cargo As System.Windows.Forms.TextBox
    Friend WithEvents chk_inativo As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_senha As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_usuario As System.Windows.Forms.TextBox
    Friend WithEvents dgDados As System.Windows.Forms.DataGrid
    Friend WithEvents cmd_novo As System.Windows.Forms.Button
    Friend WithEvents cmd_alterar As System.Windows.Forms.Button
    Friend WithEvents cmd_excluir As System.Windows.Forms.Button
    Friend WithEvents cmd_sair As System.Windows.Forms.Button
    Friend WithEvents cmd_ok As System.Windows.Forms.Button
    Friend WithEvents cmd_cancelar As System.Windows.Forms.Button
End Class
