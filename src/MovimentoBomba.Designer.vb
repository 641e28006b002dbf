Partial Class MovimentoBomba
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
    Public WithEvents cboIlha As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtSubCaixa As System.Windows.Forms.TextBox
    Public WithEvents dgDados As System.Windows.Forms.DataGrid
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lblTotalQtd As System.Windows.Forms.Label
    Public WithEvents lblTotalValor As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtData = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboPeriodo = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboIlha = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSubCaixa = New System.Windows.Forms.TextBox
        Me.dgDados = New System.Windows.Forms.DataGrid
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblTotalQtd = New System.Windows.Forms.Label
        Me.lblTotalValor = New System.Windows.Forms.Label
        Me.grbDados.SuspendLayout()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grbDados
        '
        Me.grbDados.Controls.Add(Me.Label1)
        Me.grbDados.Controls.Add(Me.txtData)
        Me.grbDados.Controls.Add(Me.Label2)
        Me.grbDados.Controls.Add(Me.cboPeriodo)
        Me.grbDados.Controls.Add(Me.Label3)
        Me.grbDados.Controls.Add(Me.cboIlha)
        Me.grbDados.Controls.Add(Me.Label4)
        Me.grbDados.Controls.Add(Me.txtSubCaixa)
        Me.grbDados.Controls.Add(Me.dgDados)
        Me.grbDados.Controls.Add(Me.Label5)
        Me.grbDados.Controls.Add(Me.lblTotalQtd)
        Me.grbDados.Controls.Add(Me.lblTotalValor)
        Me.grbDados.Size = New System.Drawing.Size(512, 280)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Data"
        '
        'txtData
        '
        Me.txtData.Location = New System.Drawing.Point(48, 16)
        Me.txtData.MaxLength = 10
        Me.txtData.Name = "txtData"
        Me.txtData.Size = New System.Drawing.Size(80, 20)
        Me.txtData.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(140, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "&Período"
        '
        'cboPeriodo
        '
        Me.cboPeriodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPeriodo.Location = New System.Drawing.Point(190, 16)
        Me.cboPeriodo.Name = "cboPeriodo"
        Me.cboPeriodo.Size = New System.Drawing.Size(45, 21)
        Me.cboPeriodo.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(246, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 17)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "&Ilha"
        '
        'cboIlha
        '
        Me.cboIlha.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIlha.Location = New System.Drawing.Point(278, 16)
        Me.cboIlha.Name = "cboIlha"
        Me.cboIlha.Size = New System.Drawing.Size(45, 21)
        Me.cboIlha.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(336, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Sub-&Caixa"
        '
        'txtSubCaixa
        '
        Me.txtSubCaixa.Location = New System.Drawing.Point(398, 16)
        Me.txtSubCaixa.MaxLength = 3
        Me.txtSubCaixa.Name = "txtSubCaixa"
        Me.txtSubCaixa.Size = New System.Drawing.Size(40, 20)
        Me.txtSubCaixa.TabIndex = 7
        '
        'dgDados
        '
        Me.dgDados.CaptionVisible = False
        Me.dgDados.DataMember = ""
        Me.dgDados.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgDados.Location = New System.Drawing.Point(8, 44)
        Me.dgDados.Name = "dgDados"
        Me.dgDados.Size = New System.Drawing.Size(496, 204)
        Me.dgDados.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(248, 256)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 17)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Totais"
        '
        'lblTotalQtd
        '
        Me.lblTotalQtd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalQtd.Location = New System.Drawing.Point(300, 254)
        Me.lblTotalQtd.Name = "lblTotalQtd"
        Me.lblTotalQtd.Size = New System.Drawing.Size(96, 19)
        Me.lblTotalQtd.TabIndex = 10
        Me.lblTotalQtd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalValor
        '
        Me.lblTotalValor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotalValor.Location = New System.Drawing.Point(404, 254)
        Me.lblTotalValor.Name = "lblTotalValor"
        Me.lblTotalValor.Size = New System.Drawing.Size(100, 19)
        Me.lblTotalValor.TabIndex = 11
        Me.lblTotalValor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'the buttons below the taller data panel
        '
        Me.btnNovo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNovo.Location = New System.Drawing.Point(8, 292)
        Me.btnAlterar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAlterar.Location = New System.Drawing.Point(68, 292)
        Me.btnExcluir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExcluir.Location = New System.Drawing.Point(128, 292)
        Me.btnPesquisar.Visible = False
        Me.btnSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSair.Location = New System.Drawing.Point(188, 292)
        Me.grbMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grbMove.Location = New System.Drawing.Point(368, 284)
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(400, 292)
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.Location = New System.Drawing.Point(460, 292)
        '
        'MovimentoBomba
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(520, 354)
        Me.KeyPreview = True
        Me.Name = "MovimentoBomba"
        Me.Text = "Movimento de Bomba"
        Me.grbDados.ResumeLayout(False)
        Me.grbDados.PerformLayout()
        CType(Me.dgDados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
