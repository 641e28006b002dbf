Partial Class MovimentoAberturaCaixa
    Inherits sgp_cadastro.BaseMovimento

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
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtData As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents cboPeriodo As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents cboTipoMovimento As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents cboIlha As System.Windows.Forms.ComboBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents cboFuncionario As System.Windows.Forms.ComboBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtTipoCaixa As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtData = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboPeriodo = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboTipoMovimento = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboIlha = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboFuncionario = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtTipoCaixa = New System.Windows.Forms.TextBox
        Me.grbDados.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbDados
        '
        Me.grbDados.Controls.Add(Me.Label1)
        Me.grbDados.Controls.Add(Me.txtData)
        Me.grbDados.Controls.Add(Me.Label2)
        Me.grbDados.Controls.Add(Me.cboPeriodo)
        Me.grbDados.Controls.Add(Me.Label3)
        Me.grbDados.Controls.Add(Me.cboTipoMovimento)
        Me.grbDados.Controls.Add(Me.Label4)
        Me.grbDados.Controls.Add(Me.cboIlha)
        Me.grbDados.Controls.Add(Me.Label5)
        Me.grbDados.Controls.Add(Me.cboFuncionario)
        Me.grbDados.Controls.Add(Me.Label6)
        Me.grbDados.Controls.Add(Me.txtTipoCaixa)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Data da Abertura"
        '
        'txtData
        '
        Me.txtData.Location = New System.Drawing.Point(124, 19)
        Me.txtData.MaxLength = 10
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(80, 20)
        Me.txtData.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&Período"
        '
        'cboPeriodo
        '
        Me.cboPeriodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriodo.Location = New System.Drawing.Point(124, 47)
        Me.cboPeriodo.Name = "cboPeriodo"
        Me.cboPeriodo.Size = New System.Drawing.Size(50, 21)
        Me.cboPeriodo.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "&Tipo do Movimento"
        '
        'cboTipoMovimento
        '
        Me.cboTipoMovimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoMovimento.Location = New System.Drawing.Point(124, 75)
        Me.cboTipoMovimento.Name = "cboTipoMovimento"
        Me.cboTipoMovimento.Size = New System.Drawing.Size(200, 21)
        Me.cboTipoMovimento.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "&Ilha"
        '
        'cboIlha
        '
        Me.cboIlha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIlha.Location = New System.Drawing.Point(124, 103)
        Me.cboIlha.Name = "cboIlha"
        Me.cboIlha.Size = New System.Drawing.Size(50, 21)
        Me.cboIlha.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 134)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(112, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "&Funcionário"
        '
        'cboFuncionario
        '
        Me.cboFuncionario.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFuncionario.Location = New System.Drawing.Point(124, 131)
        Me.cboFuncionario.Name = "cboFuncionario"
        Me.cboFuncionario.Size = New System.Drawing.Size(260, 21)
        Me.cboFuncionario.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 162)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 17)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Tipo de &Caixa"
        '
        'txtTipoCaixa
        '
        Me.txtTipoCaixa.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtTipoCaixa.Location = New System.Drawing.Point(124, 159)
        Me.txtTipoCaixa.MaxLength = 2
        Me.txtTipoCaixa.Name = "txtTipoCaixa"
        Me.txtTipoCaixa.Size = New System.Drawing.Size(30, 20)
        Me.txtTipoCaixa.TabIndex = 11
        '
        'only Novo, Ok, Cancelar and Sair: a shift is opened here, closed and checked in the till
        '
        Me.btnAlterar.Visible = False
        Me.btnExcluir.Visible = False
        Me.btnPesquisar.Visible = False
        Me.grbMove.Visible = False
        '
        'MovimentoAberturaCaixa
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 266)
        Me.KeyPreview = True
        Me.Name = "MovimentoAberturaCaixa"
        Me.Text = "Abertura de Caixa"
        Me.grbDados.ResumeLayout(False)
        Me.grbDados.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
