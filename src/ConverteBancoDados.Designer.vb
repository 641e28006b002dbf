Partial Public Class ConverteBancoDados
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

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents grpbDados As System.Windows.Forms.GroupBox
    Public WithEvents txtCondicao As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Friend WithEvents dtgDados As System.Windows.Forms.DataGrid
    Friend WithEvents dtgTabela As DataGridTeste
    Friend WithEvents btnDescmarcaTudo As System.Windows.Forms.Button
    Friend WithEvents btnMarcaTudo As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblNomeTabela As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtServidorOrigem As System.Windows.Forms.TextBox
    Friend WithEvents txtUsuarioOrigem As System.Windows.Forms.TextBox
    Friend WithEvents txtSenhaOrigem As System.Windows.Forms.TextBox
    Friend WithEvents txtBancoOrigem As System.Windows.Forms.TextBox
    Friend WithEvents txtBancoDestino As System.Windows.Forms.TextBox
    Friend WithEvents txtSenhaDestino As System.Windows.Forms.TextBox
    Friend WithEvents txtUsuarioDestino As System.Windows.Forms.TextBox
    Friend WithEvents txtServidorDestino As System.Windows.Forms.TextBox
    Friend WithEvents btnConectar As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ConverteBancoDados))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBancoDestino = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSenhaDestino = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtUsuarioDestino = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtServidorDestino = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtBancoOrigem = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSenhaOrigem = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUsuarioOrigem = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtServidorOrigem = New System.Windows.Forms.TextBox()
        Me.btnDescmarcaTudo = New System.Windows.Forms.Button()
        Me.btnMarcaTudo = New System.Windows.Forms.Button()
        Me.dtgTabela = New DataGridTeste()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.grpbDados = New System.Windows.Forms.GroupBox()
        Me.txtCondicao = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSair = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblNomeTabela = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtgDados = New System.Windows.Forms.DataGrid()
        Me.btnConectar = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dtgTabela, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpbDados.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(820, 520)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnConectar)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtBancoDestino)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtSenhaDestino)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtUsuarioDestino)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtServidorDestino)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtBancoOrigem)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtSenhaOrigem)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtUsuarioOrigem)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtServidorOrigem)
        Me.TabPage1.Controls.Add(Me.btnDescmarcaTudo)
        Me.TabPage1.Controls.Add(Me.btnMarcaTudo)
        Me.TabPage1.Controls.Add(Me.dtgTabela)
        Me.TabPage1.Controls.Add(Me.btnOk)
        Me.TabPage1.Controls.Add(Me.grpbDados)
        Me.TabPage1.Controls.Add(Me.btnSair)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(812, 494)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tabelas a Converter"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(600, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(108, 12)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Nome do Banco"
        '
        'txtBancoDestino
        '
        Me.txtBancoDestino.Location = New System.Drawing.Point(600, 68)
        Me.txtBancoDestino.Name = "txtBancoDestino"
        Me.txtBancoDestino.Size = New System.Drawing.Size(108, 20)
        Me.txtBancoDestino.TabIndex = 23
        Me.txtBancoDestino.Text = ""
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(484, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(108, 12)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Senha"
        '
        'txtSenhaDestino
        '
        Me.txtSenhaDestino.Location = New System.Drawing.Point(484, 68)
        Me.txtSenhaDestino.Name = "txtSenhaDestino"
        Me.txtSenhaDestino.Size = New System.Drawing.Size(108, 20)
        Me.txtSenhaDestino.TabIndex = 21
        Me.txtSenhaDestino.Text = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(340, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 12)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Usuário"
        '
        'txtUsuarioDestino
        '
        Me.txtUsuarioDestino.Location = New System.Drawing.Point(340, 68)
        Me.txtUsuarioDestino.Name = "txtUsuarioDestino"
        Me.txtUsuarioDestino.Size = New System.Drawing.Size(136, 20)
        Me.txtUsuarioDestino.TabIndex = 19
        Me.txtUsuarioDestino.Text = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(324, 12)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Servidor de Destino"
        '
        'txtServidorDestino
        '
        Me.txtServidorDestino.Location = New System.Drawing.Point(8, 68)
        Me.txtServidorDestino.Name = "txtServidorDestino"
        Me.txtServidorDestino.Size = New System.Drawing.Size(324, 20)
        Me.txtServidorDestino.TabIndex = 17
        Me.txtServidorDestino.Text = ""
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(600, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 12)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Nome do Banco"
        '
        'txtBancoOrigem
        '
        Me.txtBancoOrigem.Location = New System.Drawing.Point(600, 24)
        Me.txtBancoOrigem.Name = "txtBancoOrigem"
        Me.txtBancoOrigem.Size = New System.Drawing.Size(108, 20)
        Me.txtBancoOrigem.TabIndex = 15
        Me.txtBancoOrigem.Text = ""
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(484, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 12)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Senha"
        '
        'txtSenhaOrigem
        '
        Me.txtSenhaOrigem.Location = New System.Drawing.Point(484, 24)
        Me.txtSenhaOrigem.Name = "txtSenhaOrigem"
        Me.txtSenhaOrigem.Size = New System.Drawing.Size(108, 20)
        Me.txtSenhaOrigem.TabIndex = 13
        Me.txtSenhaOrigem.Text = ""
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(340, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 12)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Usuário"
        '
        'txtUsuarioOrigem
        '
        Me.txtUsuarioOrigem.Location = New System.Drawing.Point(340, 24)
        Me.txtUsuarioOrigem.Name = "txtUsuarioOrigem"
        Me.txtUsuarioOrigem.Size = New System.Drawing.Size(136, 20)
        Me.txtUsuarioOrigem.TabIndex = 11
        Me.txtUsuarioOrigem.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(324, 12)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Servidor de Origem"
        '
        'txtServidorOrigem
        '
        Me.txtServidorOrigem.Location = New System.Drawing.Point(8, 24)
        Me.txtServidorOrigem.Name = "txtServidorOrigem"
        Me.txtServidorOrigem.Size = New System.Drawing.Size(324, 20)
        Me.txtServidorOrigem.TabIndex = 9
        Me.txtServidorOrigem.Text = ""
        '
        'btnDescmarcaTudo
        '
        Me.btnDescmarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDescmarcaTudo.Location = New System.Drawing.Point(504, 440)
        Me.btnDescmarcaTudo.Name = "btnDescmarcaTudo"
        Me.btnDescmarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnDescmarcaTudo.TabIndex = 7
        Me.btnDescmarcaTudo.Text = "Desmarca &Todos"
        '
        'btnMarcaTudo
        '
        Me.btnMarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMarcaTudo.Location = New System.Drawing.Point(214, 440)
        Me.btnMarcaTudo.Name = "btnMarcaTudo"
        Me.btnMarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnMarcaTudo.TabIndex = 6
        Me.btnMarcaTudo.Text = "&Marca Todos"
        '
        'dtgTabela
        '
        Me.dtgTabela.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dtgTabela.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgTabela.CaptionVisible = False
        Me.dtgTabela.DataMember = ""
        Me.dtgTabela.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgTabela.Location = New System.Drawing.Point(8, 92)
        Me.dtgTabela.Name = "dtgTabela"
        Me.dtgTabela.Size = New System.Drawing.Size(800, 264)
        Me.dtgTabela.TabIndex = 1
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.Location = New System.Drawing.Point(80, 432)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnOk.Size = New System.Drawing.Size(52, 57)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Text = "&Ok"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpbDados
        '
        Me.grpbDados.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbDados.BackColor = System.Drawing.SystemColors.Control
        Me.grpbDados.Controls.Add(Me.txtCondicao)
        Me.grpbDados.Controls.Add(Me.Label3)
        Me.grpbDados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpbDados.Location = New System.Drawing.Point(8, 353)
        Me.grpbDados.Name = "grpbDados"
        Me.grpbDados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpbDados.Size = New System.Drawing.Size(800, 76)
        Me.grpbDados.TabIndex = 2
        Me.grpbDados.TabStop = False
        '
        'txtCondicao
        '
        Me.txtCondicao.AcceptsReturn = True
        Me.txtCondicao.AutoSize = False
        Me.txtCondicao.BackColor = System.Drawing.SystemColors.Window
        Me.txtCondicao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCondicao.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCondicao.Location = New System.Drawing.Point(216, 16)
        Me.txtCondicao.MaxLength = 0
        Me.txtCondicao.Multiline = True
        Me.txtCondicao.Name = "txtCondicao"
        Me.txtCondicao.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCondicao.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtCondicao.Size = New System.Drawing.Size(572, 52)
        Me.txtCondicao.TabIndex = 4
        Me.txtCondicao.Text = ""
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(12, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(200, 18)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Co&ndição"
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.BackColor = System.Drawing.SystemColors.Control
        Me.btnSair.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(684, 432)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 8
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblNomeTabela)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.dtgDados)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(812, 494)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dados da Tabela"
        '
        'lblNomeTabela
        '
        Me.lblNomeTabela.BackColor = System.Drawing.SystemColors.Control
        Me.lblNomeTabela.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNomeTabela.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeTabela.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNomeTabela.Location = New System.Drawing.Point(116, 4)
        Me.lblNomeTabela.Name = "lblNomeTabela"
        Me.lblNomeTabela.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNomeTabela.Size = New System.Drawing.Size(504, 18)
        Me.lblNomeTabela.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(96, 18)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Dados da Tabela:"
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
        Me.dtgDados.Location = New System.Drawing.Point(6, 28)
        Me.dtgDados.Name = "dtgDados"
        Me.dtgDados.ReadOnly = True
        Me.dtgDados.Size = New System.Drawing.Size(800, 460)
        Me.dtgDados.TabIndex = 11
        '
        'btnConectar
        '
        Me.btnConectar.Location = New System.Drawing.Point(728, 36)
        Me.btnConectar.Name = "btnConectar"
        Me.btnConectar.TabIndex = 25
        Me.btnConectar.Text = "&Conectar"
        '
        'ConverteBancoDados
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(828, 530)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ConverteBancoDados"
        Me.Text = "Converte Banco de Dados"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dtgTabela, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpbDados.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
