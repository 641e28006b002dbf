Partial Public Class ImportaDadosPista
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
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtgDados As DataGridTeste
    Friend WithEvents txtDataFinal As System.Windows.Forms.TextBox
    Friend WithEvents txtDataInicial As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnDescmarcaTudo As System.Windows.Forms.Button
    Friend WithEvents btnMarcaTudo As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dtgEmpresas As DataGridTeste
    Friend WithEvents lblNomeEmpresa As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCodigoEmpresa As System.Windows.Forms.Label
    Friend WithEvents chbMantemDatas As System.Windows.Forms.CheckBox
    Friend WithEvents btnBuscaDadosPista As System.Windows.Forms.Button
    Friend WithEvents btnGravaDadosServidor As System.Windows.Forms.Button
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ImportaDadosPista))
        Me.gpbDados = New System.Windows.Forms.GroupBox
        Me.chbMantemDatas = New System.Windows.Forms.CheckBox
        Me.lblCodigoEmpresa = New System.Windows.Forms.Label
        Me.lblNomeEmpresa = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtDataFinal = New System.Windows.Forms.TextBox
        Me.txtDataInicial = New System.Windows.Forms.TextBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.dtgEmpresas = New DataGridTeste
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.dtgDados = New DataGridTeste
        Me.btnBuscaDadosPista = New System.Windows.Forms.Button
        Me.btnGravaDadosServidor = New System.Windows.Forms.Button
        Me.btnSair = New System.Windows.Forms.Button
        Me.btnDescmarcaTudo = New System.Windows.Forms.Button
        Me.btnMarcaTudo = New System.Windows.Forms.Button
        Me.lblMensagem = New System.Windows.Forms.Label
        Me.gpbDados.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.dtgEmpresas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gpbDados
        '
        Me.gpbDados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gpbDados.Controls.Add(Me.chbMantemDatas)
        Me.gpbDados.Controls.Add(Me.lblCodigoEmpresa)
        Me.gpbDados.Controls.Add(Me.lblNomeEmpresa)
        Me.gpbDados.Controls.Add(Me.Label2)
        Me.gpbDados.Controls.Add(Me.Label7)
        Me.gpbDados.Controls.Add(Me.Label11)
        Me.gpbDados.Controls.Add(Me.txtDataFinal)
        Me.gpbDados.Controls.Add(Me.txtDataInicial)
        Me.gpbDados.Controls.Add(Me.TabControl1)
        Me.gpbDados.Location = New System.Drawing.Point(4, 3)
        Me.gpbDados.Name = "gpbDados"
        Me.gpbDados.Size = New System.Drawing.Size(752, 565)
        Me.gpbDados.TabIndex = 0
        Me.gpbDados.TabStop = False
        '
        'chbMantemDatas
        '
        Me.chbMantemDatas.Location = New System.Drawing.Point(460, 16)
        Me.chbMantemDatas.Name = "chbMantemDatas"
        Me.chbMantemDatas.TabIndex = 17
        Me.chbMantemDatas.Text = "Mantém Datas"
        '
        'lblCodigoEmpresa
        '
        Me.lblCodigoEmpresa.BackColor = System.Drawing.Color.White
        Me.lblCodigoEmpresa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCodigoEmpresa.Location = New System.Drawing.Point(76, 44)
        Me.lblCodigoEmpresa.Name = "lblCodigoEmpresa"
        Me.lblCodigoEmpresa.Size = New System.Drawing.Size(36, 20)
        Me.lblCodigoEmpresa.TabIndex = 9
        Me.lblCodigoEmpresa.Text = "000"
        '
        'lblNomeEmpresa
        '
        Me.lblNomeEmpresa.BackColor = System.Drawing.Color.White
        Me.lblNomeEmpresa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomeEmpresa.Location = New System.Drawing.Point(120, 44)
        Me.lblNomeEmpresa.Name = "lblNomeEmpresa"
        Me.lblNomeEmpresa.Size = New System.Drawing.Size(624, 20)
        Me.lblNomeEmpresa.TabIndex = 8
        Me.lblNomeEmpresa.Text = "lblNomeEmpresa"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Empresa"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(300, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 20)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Data &Final"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 20)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Data &Inicial"
        '
        'txtDataFinal
        '
        Me.txtDataFinal.Location = New System.Drawing.Point(364, 16)
        Me.txtDataFinal.Name = "txtDataFinal"
        Me.txtDataFinal.Size = New System.Drawing.Size(80, 20)
        Me.txtDataFinal.TabIndex = 6
        Me.txtDataFinal.Text = ""
        '
        'txtDataInicial
        '
        Me.txtDataInicial.Location = New System.Drawing.Point(76, 16)
        Me.txtDataInicial.Name = "txtDataInicial"
        Me.txtDataInicial.Size = New System.Drawing.Size(80, 20)
        Me.txtDataInicial.TabIndex = 4
        Me.txtDataInicial.Text = ""
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 72)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(736, 484)
        Me.TabControl1.TabIndex = 16
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.dtgEmpresas)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(728, 458)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Empresas"
        '
        'dtgEmpresas
        '
        Me.dtgEmpresas.AlternatingBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dtgEmpresas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgEmpresas.CaptionVisible = False
        Me.dtgEmpresas.DataMember = ""
        Me.dtgEmpresas.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtgEmpresas.Location = New System.Drawing.Point(8, 8)
        Me.dtgEmpresas.Name = "dtgEmpresas"
        Me.dtgEmpresas.Size = New System.Drawing.Size(712, 448)
        Me.dtgEmpresas.TabIndex = 8
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dtgDados)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(728, 458)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dados à Importar"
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
        Me.dtgDados.Location = New System.Drawing.Point(8, 8)
        Me.dtgDados.Name = "dtgDados"
        Me.dtgDados.Size = New System.Drawing.Size(712, 448)
        Me.dtgDados.TabIndex = 7
        '
        'btnBuscaDadosPista
        '
        Me.btnBuscaDadosPista.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBuscaDadosPista.Image = CType(resources.GetObject("btnBuscaDadosPista.Image"), System.Drawing.Image)
        Me.btnBuscaDadosPista.Location = New System.Drawing.Point(156, 572)
        Me.btnBuscaDadosPista.Name = "btnBuscaDadosPista"
        Me.btnBuscaDadosPista.Size = New System.Drawing.Size(164, 57)
        Me.btnBuscaDadosPista.TabIndex = 17
        Me.btnBuscaDadosPista.Text = "&Busca Dados na Pista"
        Me.btnBuscaDadosPista.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnGravaDadosServidor
        '
        Me.btnGravaDadosServidor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGravaDadosServidor.Image = CType(resources.GetObject("btnGravaDadosServidor.Image"), System.Drawing.Image)
        Me.btnGravaDadosServidor.Location = New System.Drawing.Point(380, 572)
        Me.btnGravaDadosServidor.Name = "btnGravaDadosServidor"
        Me.btnGravaDadosServidor.Size = New System.Drawing.Size(164, 57)
        Me.btnGravaDadosServidor.TabIndex = 8
        Me.btnGravaDadosServidor.Text = "&Grava Dados no Servidor"
        Me.btnGravaDadosServidor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSair
        '
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSair.Image = CType(resources.GetObject("btnSair.Image"), System.Drawing.Image)
        Me.btnSair.Location = New System.Drawing.Point(592, 572)
        Me.btnSair.Name = "btnSair"
        Me.btnSair.Size = New System.Drawing.Size(53, 57)
        Me.btnSair.TabIndex = 9
        Me.btnSair.Text = "&Sair"
        Me.btnSair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDescmarcaTudo
        '
        Me.btnDescmarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDescmarcaTudo.Location = New System.Drawing.Point(8, 608)
        Me.btnDescmarcaTudo.Name = "btnDescmarcaTudo"
        Me.btnDescmarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnDescmarcaTudo.TabIndex = 15
        Me.btnDescmarcaTudo.Text = "Desmarca &Todos"
        '
        'btnMarcaTudo
        '
        Me.btnMarcaTudo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMarcaTudo.Location = New System.Drawing.Point(8, 572)
        Me.btnMarcaTudo.Name = "btnMarcaTudo"
        Me.btnMarcaTudo.Size = New System.Drawing.Size(100, 20)
        Me.btnMarcaTudo.TabIndex = 14
        Me.btnMarcaTudo.Text = "&Marca Todos"
        '
        'lblMensagem
        '
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.ForeColor = System.Drawing.Color.Blue
        Me.lblMensagem.Location = New System.Drawing.Point(8, 640)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(744, 23)
        Me.lblMensagem.TabIndex = 18
        Me.lblMensagem.Text = "Mensagem"
        '
        'ImportaDadosPista
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(760, 666)
        Me.Controls.Add(Me.lblMensagem)
        Me.Controls.Add(Me.btnDescmarcaTudo)
        Me.Controls.Add(Me.btnMarcaTudo)
        Me.Controls.Add(Me.btnSair)
        Me.Controls.Add(Me.btnGravaDadosServidor)
        Me.Controls.Add(Me.gpbDados)
        Me.Controls.Add(Me.btnBuscaDadosPista)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ImportaDadosPista"
        Me.Text = "Importa dados da Pista"
        Me.gpbDados.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.dtgEmpresas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dtgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
