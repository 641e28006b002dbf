<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CadastroLancamentoPadrao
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
        Me.grpbDados = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCodigo = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNome = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboContaDebito = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboContaCredito = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboPrograma = New System.Windows.Forms.ComboBox
        Me.chkInformaNumeroDocumento = New System.Windows.Forms.CheckBox
        Me.chkInformaComplemento = New System.Windows.Forms.CheckBox
        Me.chkNomePlanoDebito = New System.Windows.Forms.CheckBox
        Me.chkNomePlanoCredito = New System.Windows.Forms.CheckBox
        Me.dtgDados = New System.Windows.Forms.DataGrid
        Me.btnNovo = New System.Windows.Forms.Button
        Me.btnAlterar = New System.Windows.Forms.Button
        Me.btnExcluir = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.grpbDados.SuspendLayout()
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpbDados
        '
        Me.grpbDados.Controls.Add(Me.Label1)
        Me.grpbDados.Controls.Add(Me.txtCodigo)
        Me.grpbDados.Controls.Add(Me.Label2)
        Me.grpbDados.Controls.Add(Me.txtNome)
        Me.grpbDados.Controls.Add(Me.Label3)
        Me.grpbDados.Controls.Add(Me.cboContaDebito)
        Me.grpbDados.Controls.Add(Me.Label4)
        Me.grpbDados.Controls.Add(Me.cboContaCredito)
        Me.grpbDados.Controls.Add(Me.Label5)
        Me.grpbDados.Controls.Add(Me.cboPrograma)
        Me.grpbDados.Controls.Add(Me.chkInformaNumeroDocumento)
        Me.grpbDados.Controls.Add(Me.chkInformaComplemento)
        Me.grpbDados.Controls.Add(Me.chkNomePlanoDebito)
        Me.grpbDados.Controls.Add(Me.chkNomePlanoCredito)
        Me.grpbDados.Location = New System.Drawing.Point(8, 4)
        Me.grpbDados.Name = "grpbDados"
        Me.grpbDados.Size = New System.Drawing.Size(440, 196)
        Me.grpbDados.TabIndex = 0
        Me.grpbDados.Text = "Dados"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 17)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "&Código"
        '
        'txtCodigo
        '
        Me.txtCodigo.Location = New System.Drawing.Point(120, 16)
        Me.txtCodigo.MaxLength = 4
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(50, 20)
        Me.txtCodigo.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "&Descrição"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(120, 40)
        Me.txtNome.MaxLength = 50
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(310, 20)
        Me.txtNome.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 17)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Conta de D&ébito"
        '
        'cboContaDebito
        '
        Me.cboContaDebito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContaDebito.Location = New System.Drawing.Point(120, 64)
        Me.cboContaDebito.Name = "cboContaDebito"
        Me.cboContaDebito.Size = New System.Drawing.Size(310, 21)
        Me.cboContaDebito.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 92)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Conta de C&rédito"
        '
        'cboContaCredito
        '
        Me.cboContaCredito.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContaCredito.Location = New System.Drawing.Point(120, 88)
        Me.cboContaCredito.Name = "cboContaCredito"
        Me.cboContaCredito.Size = New System.Drawing.Size(310, 21)
        Me.cboContaCredito.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 116)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "&Programa"
        '
        'cboPrograma
        '
        Me.cboPrograma.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrograma.Location = New System.Drawing.Point(120, 112)
        Me.cboPrograma.Name = "cboPrograma"
        Me.cboPrograma.Size = New System.Drawing.Size(310, 21)
        Me.cboPrograma.TabIndex = 10
        '
        'chkInformaNumeroDocumento
        '
        Me.chkInformaNumeroDocumento.Location = New System.Drawing.Point(8, 140)
        Me.chkInformaNumeroDocumento.Name = "chkInformaNumeroDocumento"
        Me.chkInformaNumeroDocumento.Size = New System.Drawing.Size(206, 20)
        Me.chkInformaNumeroDocumento.TabIndex = 11
        Me.chkInformaNumeroDocumento.Text = "Informa número do &documento"
        '
        'chkInformaComplemento
        '
        Me.chkInformaComplemento.Location = New System.Drawing.Point(220, 140)
        Me.chkInformaComplemento.Name = "chkInformaComplemento"
        Me.chkInformaComplemento.Size = New System.Drawing.Size(206, 20)
        Me.chkInformaComplemento.TabIndex = 12
        Me.chkInformaComplemento.Text = "Informa co&mplemento"
        '
        'chkNomePlanoDebito
        '
        Me.chkNomePlanoDebito.Location = New System.Drawing.Point(8, 164)
        Me.chkNomePlanoDebito.Name = "chkNomePlanoDebito"
        Me.chkNomePlanoDebito.Size = New System.Drawing.Size(206, 20)
        Me.chkNomePlanoDebito.TabIndex = 13
        Me.chkNomePlanoDebito.Text = "Nome do plano de dé&bito"
        '
        'chkNomePlanoCredito
        '
        Me.chkNomePlanoCredito.Location = New System.Drawing.Point(220, 164)
        Me.chkNomePlanoCredito.Name = "chkNomePlanoCredito"
        Me.chkNomePlanoCredito.Size = New System.Drawing.Size(206, 20)
        Me.chkNomePlanoCredito.TabIndex = 14
        Me.chkNomePlanoCredito.Text = "Nome do plano de crédi&to"
        '
        'dtgDados
        '
        Me.dtgDados.CaptionVisible = False
        Me.dtgDados.DataMember = ""
        Me.dtgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgDados.Location = New System.Drawing.Point(8, 206)
        Me.dtgDados.Name = "dtgDados"
        Me.dtgDados.ReadOnly = True
        Me.dtgDados.Size = New System.Drawing.Size(440, 124)
        Me.dtgDados.TabIndex = 15
        '
        'btnNovo
        '
        Me.btnNovo.Location = New System.Drawing.Point(8, 338)
        Me.btnNovo.Name = "btnNovo"
        Me.btnNovo.Size = New System.Drawing.Size(72, 28)
        Me.btnNovo.TabIndex = 16
        Me.btnNovo.Text = "&Novo"
        '
        'btnAlterar
        '
        Me.btnAlterar.Location = New System.Drawing.Point(84, 338)
        Me.btnAlterar.Name = "btnAlterar"
        Me.btnAlterar.Size = New System.Drawing.Size(72, 28)
        Me.btnAlterar.TabIndex = 17
        Me.btnAlterar.Text = "&Alterar"
        '
        'btnExcluir
        '
        Me.btnExcluir.Location = New System.Drawing.Point(160, 338)
        Me.btnExcluir.Name = "btnExcluir"
        Me.btnExcluir.Size = New System.Drawing.Size(72, 28)
        Me.btnExcluir.TabIndex = 18
        Me.btnExcluir.Text = "&Excluir"
        '
        'btnSair
        '
        Me.btnSair.Location = New System.Drawing.Point(236, 338)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(72, 28)
        Me.btnSair.TabIndex = 19
        Me.btnSair.Text = "&Sair"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(300, 338)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(72, 28)
        Me.btnOk.TabIndex = 20
        Me.btnOk.Text = "&Ok"
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(376, 338)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(72, 28)
        Me.btnCancelar.TabIndex = 21
        Me.btnCancelar.Text = "&Cancelar"
        '
        'CadastroLancamentoPadrao
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(456, 374)
        Me.Controls.Add(Me.grpbDados)
        Me.Controls.Add(Me.dtgDados)
        Me.Controls.Add(Me.btnNovo)
        Me.Controls.Add(Me.btnAlterar)
        Me.Controls.Add(Me.btnExcluir)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancelar)
        Me.KeyPreview = True
        Me.Name = "CadastroLancamentoPadrao"
        Me.Text = "Cadastro de Lançamento Padrão"
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpbDados.ResumeLayout(False)
        Me.grpbDados.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpbDados As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNome As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboContaDebito As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboContaCredito As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboPrograma As System.Windows.Forms.ComboBox
    Friend WithEvents chkInformaNumeroDocumento As System.Windows.Forms.CheckBox
    Friend WithEvents chkInformaComplemento As System.Windows.Forms.CheckBox
    Friend WithEvents chkNomePlanoDebito As System.Windows.Forms.CheckBox
    Friend WithEvents chkNomePlanoCredito As System.Windows.Forms.CheckBox
    Friend WithEvents dtgDados As System.Windows.Forms.DataGrid
    Friend WithEvents btnNovo As System.Windows.Forms.Button
    Friend WithEvents btnAlterar As System.Windows.Forms.Button
    Friend WithEvents btnExcluir As System.Windows.Forms.Button
    Friend WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
End Class
