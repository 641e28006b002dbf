<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MovimentoCupomFiscalNovo
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents sbpTurno As System.Windows.Forms.StatusBarPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSituacaoCaixa As System.Windows.Forms.Label
    Friend WithEvents txtCupom As System.Windows.Forms.RichTextBox
    Friend WithEvents txtCodigoProduto As System.Windows.Forms.TextBox
    Friend WithEvents pnlCodigoProduto As System.Windows.Forms.Panel
    Friend WithEvents grpbVenda As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlNomeProduto As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblValorUnitario As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ptbImagem As System.Windows.Forms.PictureBox
    Friend WithEvents pnlValorTotal As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblValorTotal As System.Windows.Forms.Label
    Friend WithEvents pnlQuantidade As System.Windows.Forms.Panel
    Friend WithEvents txtQuantidade As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
    Friend WithEvents pnlTotalCupom As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotalCupom As System.Windows.Forms.Label
    Friend WithEvents pnlValorUnitario As System.Windows.Forms.Panel
    Friend WithEvents lblNomeProduto As System.Windows.Forms.Label
    Friend WithEvents sbpOperador As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpPDV As System.Windows.Forms.StatusBarPanel

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: O procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MovimentoCupomFiscalNovo))
        Me.lblSituacaoCaixa = New System.Windows.Forms.Label
        Me.ptbImagem = New System.Windows.Forms.PictureBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.sbpOperador = New System.Windows.Forms.StatusBarPanel
        Me.sbpPDV = New System.Windows.Forms.StatusBarPanel
        Me.sbpTurno = New System.Windows.Forms.StatusBarPanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCupom = New System.Windows.Forms.RichTextBox
        Me.txtCodigoProduto = New System.Windows.Forms.TextBox
        Me.pnlCodigoProduto = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.grpbVenda = New System.Windows.Forms.GroupBox
        Me.lblMensagem = New System.Windows.Forms.Label
        Me.pnlTotalCupom = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTotalCupom = New System.Windows.Forms.Label
        Me.pnlQuantidade = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtQuantidade = New System.Windows.Forms.TextBox
        Me.pnlValorTotal = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblValorTotal = New System.Windows.Forms.Label
        Me.pnlNomeProduto = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblNomeProduto = New System.Windows.Forms.Label
        Me.pnlValorUnitario = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblValorUnitario = New System.Windows.Forms.Label
        CType(Me.sbpOperador, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpPDV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpTurno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.pnlCodigoProduto.SuspendLayout()
        Me.grpbVenda.SuspendLayout()
        Me.pnlTotalCupom.SuspendLayout()
        Me.pnlQuantidade.SuspendLayout()
        Me.pnlValorTotal.SuspendLayout()
        Me.pnlNomeProduto.SuspendLayout()
        Me.pnlValorUnitario.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSituacaoCaixa
        '
        Me.lblSituacaoCaixa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSituacaoCaixa.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSituacaoCaixa.ForeColor = System.Drawing.Color.Black
        Me.lblSituacaoCaixa.Location = New System.Drawing.Point(0, 4)
        Me.lblSituacaoCaixa.Name = "lblSituacaoCaixa"
        Me.lblSituacaoCaixa.Size = New System.Drawing.Size(832, 28)
        Me.lblSituacaoCaixa.TabIndex = 0
        Me.lblSituacaoCaixa.Text = "Caixa em Uso"
        Me.lblSituacaoCaixa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ptbImagem
        '
        Me.ptbImagem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ptbImagem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ptbImagem.Image = CType(resources.GetObject("ptbImagem.Image"), System.Drawing.Image)
        Me.ptbImagem.Location = New System.Drawing.Point(8, 200)
        Me.ptbImagem.Name = "ptbImagem"
        Me.ptbImagem.Size = New System.Drawing.Size(464, 288)
        Me.ptbImagem.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.ptbImagem.TabIndex = 1
        Me.ptbImagem.TabStop = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 550)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpOperador, Me.sbpPDV, Me.sbpTurno})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(832, 22)
        Me.StatusBar1.TabIndex = 2
        '
        'sbpOperador
        '
        Me.sbpOperador.Icon = CType(resources.GetObject("sbpOperador.Icon"), System.Drawing.Icon)
        Me.sbpOperador.Text = "Carlos Pereira"
        Me.sbpOperador.ToolTipText = "Nome do Operador"
        Me.sbpOperador.Width = 200
        '
        'sbpPDV
        '
        Me.sbpPDV.Icon = CType(resources.GetObject("sbpPDV.Icon"), System.Drawing.Icon)
        Me.sbpPDV.Text = "PDV: 001"
        Me.sbpPDV.ToolTipText = "Número do PDV"
        Me.sbpPDV.Width = 80
        '
        'sbpTurno
        '
        Me.sbpTurno.Icon = CType(resources.GetObject("sbpTurno.Icon"), System.Drawing.Icon)
        Me.sbpTurno.Text = "01/12/2009 - Turno: 1"
        Me.sbpTurno.ToolTipText = "Data e Turno"
        Me.sbpTurno.Width = 140
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtCupom)
        Me.GroupBox1.Location = New System.Drawing.Point(477, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 360)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'txtCupom
        '
        Me.txtCupom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCupom.Location = New System.Drawing.Point(3, 8)
        Me.txtCupom.Name = "txtCupom"
        Me.txtCupom.Size = New System.Drawing.Size(346, 348)
        Me.txtCupom.TabIndex = 0
        Me.txtCupom.Text = ""
        '
        'txtCodigoProduto
        '
        Me.txtCodigoProduto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCodigoProduto.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.txtCodigoProduto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodigoProduto.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoProduto.ForeColor = System.Drawing.Color.White
        Me.txtCodigoProduto.Location = New System.Drawing.Point(8, 16)
        Me.txtCodigoProduto.MaxLength = 5
        Me.txtCodigoProduto.Name = "txtCodigoProduto"
        Me.txtCodigoProduto.Size = New System.Drawing.Size(152, 40)
        Me.txtCodigoProduto.TabIndex = 6
        Me.txtCodigoProduto.Text = "999"
        Me.txtCodigoProduto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlCodigoProduto
        '
        Me.pnlCodigoProduto.BackColor = System.Drawing.Color.Transparent
        Me.pnlCodigoProduto.BackgroundImage = CType(resources.GetObject("pnlCodigoProduto.BackgroundImage"), System.Drawing.Image)
        Me.pnlCodigoProduto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlCodigoProduto.Controls.Add(Me.Label2)
        Me.pnlCodigoProduto.Controls.Add(Me.txtCodigoProduto)
        Me.pnlCodigoProduto.Location = New System.Drawing.Point(4, 72)
        Me.pnlCodigoProduto.Name = "pnlCodigoProduto"
        Me.pnlCodigoProduto.Size = New System.Drawing.Size(172, 61)
        Me.pnlCodigoProduto.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "&Código"
        '
        'grpbVenda
        '
        Me.grpbVenda.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpbVenda.Controls.Add(Me.lblMensagem)
        Me.grpbVenda.Controls.Add(Me.pnlTotalCupom)
        Me.grpbVenda.Controls.Add(Me.pnlQuantidade)
        Me.grpbVenda.Controls.Add(Me.pnlValorTotal)
        Me.grpbVenda.Controls.Add(Me.pnlNomeProduto)
        Me.grpbVenda.Controls.Add(Me.pnlCodigoProduto)
        Me.grpbVenda.Controls.Add(Me.ptbImagem)
        Me.grpbVenda.Controls.Add(Me.GroupBox1)
        Me.grpbVenda.Controls.Add(Me.pnlValorUnitario)
        Me.grpbVenda.Location = New System.Drawing.Point(0, 28)
        Me.grpbVenda.Name = "grpbVenda"
        Me.grpbVenda.Size = New System.Drawing.Size(833, 524)
        Me.grpbVenda.TabIndex = 8
        Me.grpbVenda.TabStop = False
        '
        'lblMensagem
        '
        Me.lblMensagem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.ForeColor = System.Drawing.Color.Black
        Me.lblMensagem.Location = New System.Drawing.Point(4, 492)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(824, 28)
        Me.lblMensagem.TabIndex = 12
        Me.lblMensagem.Text = "Tecle F10 para fechar o cupom"
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlTotalCupom
        '
        Me.pnlTotalCupom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTotalCupom.BackColor = System.Drawing.Color.Transparent
        Me.pnlTotalCupom.BackgroundImage = CType(resources.GetObject("pnlTotalCupom.BackgroundImage"), System.Drawing.Image)
        Me.pnlTotalCupom.Controls.Add(Me.Label6)
        Me.pnlTotalCupom.Controls.Add(Me.lblTotalCupom)
        Me.pnlTotalCupom.Location = New System.Drawing.Point(628, 428)
        Me.pnlTotalCupom.Name = "pnlTotalCupom"
        Me.pnlTotalCupom.Size = New System.Drawing.Size(200, 61)
        Me.pnlTotalCupom.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Total do Cupom"
        '
        'lblTotalCupom
        '
        Me.lblTotalCupom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotalCupom.BackColor = System.Drawing.Color.Transparent
        Me.lblTotalCupom.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalCupom.ForeColor = System.Drawing.Color.White
        Me.lblTotalCupom.Location = New System.Drawing.Point(4, 16)
        Me.lblTotalCupom.Name = "lblTotalCupom"
        Me.lblTotalCupom.Size = New System.Drawing.Size(192, 36)
        Me.lblTotalCupom.TabIndex = 7
        Me.lblTotalCupom.Text = "254,80"
        Me.lblTotalCupom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlQuantidade
        '
        Me.pnlQuantidade.BackColor = System.Drawing.Color.Transparent
        Me.pnlQuantidade.BackgroundImage = CType(resources.GetObject("pnlQuantidade.BackgroundImage"), System.Drawing.Image)
        Me.pnlQuantidade.Controls.Add(Me.Label5)
        Me.pnlQuantidade.Controls.Add(Me.txtQuantidade)
        Me.pnlQuantidade.Location = New System.Drawing.Point(4, 140)
        Me.pnlQuantidade.Name = "pnlQuantidade"
        Me.pnlQuantidade.Size = New System.Drawing.Size(200, 58)
        Me.pnlQuantidade.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(192, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "&Quantidade"
        '
        'txtQuantidade
        '
        Me.txtQuantidade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQuantidade.BackColor = System.Drawing.Color.DarkOliveGreen
        Me.txtQuantidade.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtQuantidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuantidade.ForeColor = System.Drawing.Color.White
        Me.txtQuantidade.Location = New System.Drawing.Point(8, 16)
        Me.txtQuantidade.MaxLength = 10
        Me.txtQuantidade.Name = "txtQuantidade"
        Me.txtQuantidade.Size = New System.Drawing.Size(184, 40)
        Me.txtQuantidade.TabIndex = 6
        Me.txtQuantidade.Text = "2"
        Me.txtQuantidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlValorTotal
        '
        Me.pnlValorTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlValorTotal.BackColor = System.Drawing.Color.Blue
        Me.pnlValorTotal.BackgroundImage = CType(resources.GetObject("pnlValorTotal.BackgroundImage"), System.Drawing.Image)
        Me.pnlValorTotal.Controls.Add(Me.Label4)
        Me.pnlValorTotal.Controls.Add(Me.lblValorTotal)
        Me.pnlValorTotal.Location = New System.Drawing.Point(272, 140)
        Me.pnlValorTotal.Name = "pnlValorTotal"
        Me.pnlValorTotal.Size = New System.Drawing.Size(200, 61)
        Me.pnlValorTotal.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Valor Total do Produto"
        '
        'lblValorTotal
        '
        Me.lblValorTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblValorTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblValorTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorTotal.ForeColor = System.Drawing.Color.White
        Me.lblValorTotal.Location = New System.Drawing.Point(4, 16)
        Me.lblValorTotal.Name = "lblValorTotal"
        Me.lblValorTotal.Size = New System.Drawing.Size(192, 36)
        Me.lblValorTotal.TabIndex = 7
        Me.lblValorTotal.Text = "254,80"
        Me.lblValorTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlNomeProduto
        '
        Me.pnlNomeProduto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNomeProduto.BackColor = System.Drawing.Color.Transparent
        Me.pnlNomeProduto.BackgroundImage = CType(resources.GetObject("pnlNomeProduto.BackgroundImage"), System.Drawing.Image)
        Me.pnlNomeProduto.Controls.Add(Me.Label3)
        Me.pnlNomeProduto.Controls.Add(Me.lblNomeProduto)
        Me.pnlNomeProduto.Location = New System.Drawing.Point(4, 8)
        Me.pnlNomeProduto.Name = "pnlNomeProduto"
        Me.pnlNomeProduto.Size = New System.Drawing.Size(824, 61)
        Me.pnlNomeProduto.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(816, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "&Descrição"
        '
        'lblNomeProduto
        '
        Me.lblNomeProduto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNomeProduto.BackColor = System.Drawing.Color.Transparent
        Me.lblNomeProduto.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeProduto.ForeColor = System.Drawing.Color.White
        Me.lblNomeProduto.Location = New System.Drawing.Point(8, 16)
        Me.lblNomeProduto.Name = "lblNomeProduto"
        Me.lblNomeProduto.Size = New System.Drawing.Size(812, 36)
        Me.lblNomeProduto.TabIndex = 17
        Me.lblNomeProduto.Text = "ARROZ CRISTAL 5 KG"
        '
        'pnlValorUnitario
        '
        Me.pnlValorUnitario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlValorUnitario.BackgroundImage = CType(resources.GetObject("pnlValorUnitario.BackgroundImage"), System.Drawing.Image)
        Me.pnlValorUnitario.Controls.Add(Me.Label1)
        Me.pnlValorUnitario.Controls.Add(Me.lblValorUnitario)
        Me.pnlValorUnitario.Location = New System.Drawing.Point(272, 72)
        Me.pnlValorUnitario.Name = "pnlValorUnitario"
        Me.pnlValorUnitario.Size = New System.Drawing.Size(200, 61)
        Me.pnlValorUnitario.TabIndex = 16
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(188, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Valor Unitário"
        '
        'lblValorUnitario
        '
        Me.lblValorUnitario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblValorUnitario.BackColor = System.Drawing.Color.Transparent
        Me.lblValorUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorUnitario.ForeColor = System.Drawing.Color.White
        Me.lblValorUnitario.Location = New System.Drawing.Point(8, 16)
        Me.lblValorUnitario.Name = "lblValorUnitario"
        Me.lblValorUnitario.Size = New System.Drawing.Size(184, 36)
        Me.lblValorUnitario.TabIndex = 7
        Me.lblValorUnitario.Text = "888127,90"
        Me.lblValorUnitario.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MovimentoCupomFiscalNovo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(832, 572)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpbVenda)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.lblSituacaoCaixa)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MovimentoCupomFiscalNovo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.sbpOperador, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpPDV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpTurno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlCodigoProduto.ResumeLayout(False)
        Me.grpbVenda.ResumeLayout(False)
        Me.pnlTotalCupom.ResumeLayout(False)
        Me.pnlQuantidade.ResumeLayout(False)
        Me.pnlValorTotal.ResumeLayout(False)
        Me.pnlNomeProduto.ResumeLayout(False)
        Me.pnlValorUnitario.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
