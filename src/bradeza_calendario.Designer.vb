Partial Friend Class bradeza_calendario
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler cbo_ano.KeyUp, AddressOf cbo_ano_KeyUp
        AddHandler cbo_mes.KeyUp, AddressOf cbo_mes_KeyUp
    End Sub

    ''' <summary>
    ''' Required designer variable.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    '''  Clean up any resources being used.
    ''' </summary>
    ''' <param name="Disposing"></param>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(bradeza_calendario))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmd_sair = New System.Windows.Forms.Button()
        Me.cmd_data_hoje = New System.Windows.Forms.Button()
        Me.cmd_data_final = New System.Windows.Forms.Button()
        Me.cmd_data_inicial = New System.Windows.Forms.Button()
        Me.cbo_ano = New System.Windows.Forms.ComboBox()
        Me.cbo_mes = New System.Windows.Forms.ComboBox()
        Me.txt_diferenca = New System.Windows.Forms.TextBox()
        Me.frm_dados = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me._cmd_dia_42 = New System.Windows.Forms.Button()
        Me._cmd_dia_41 = New System.Windows.Forms.Button()
        Me._cmd_dia_40 = New System.Windows.Forms.Button()
        Me._cmd_dia_39 = New System.Windows.Forms.Button()
        Me._cmd_dia_38 = New System.Windows.Forms.Button()
        Me._cmd_dia_37 = New System.Windows.Forms.Button()
        Me._cmd_dia_36 = New System.Windows.Forms.Button()
        Me._cmd_dia_35 = New System.Windows.Forms.Button()
        Me._cmd_dia_34 = New System.Windows.Forms.Button()
        Me._cmd_dia_33 = New System.Windows.Forms.Button()
        Me._cmd_dia_32 = New System.Windows.Forms.Button()
        Me._cmd_dia_31 = New System.Windows.Forms.Button()
        Me._cmd_dia_30 = New System.Windows.Forms.Button()
        Me._cmd_dia_29 = New System.Windows.Forms.Button()
        Me._cmd_dia_28 = New System.Windows.Forms.Button()
        Me._cmd_dia_27 = New System.Windows.Forms.Button()
        Me._cmd_dia_26 = New System.Windows.Forms.Button()
        Me._cmd_dia_25 = New System.Windows.Forms.Button()
        Me._cmd_dia_24 = New System.Windows.Forms.Button()
        Me._cmd_dia_23 = New System.Windows.Forms.Button()
        Me._cmd_dia_22 = New System.Windows.Forms.Button()
        Me._cmd_dia_21 = New System.Windows.Forms.Button()
        Me._cmd_dia_20 = New System.Windows.Forms.Button()
        Me._cmd_dia_19 = New System.Windows.Forms.Button()
        Me._cmd_dia_18 = New System.Windows.Forms.Button()
        Me._cmd_dia_17 = New System.Windows.Forms.Button()
        Me._cmd_dia_16 = New System.Windows.Forms.Button()
        Me._cmd_dia_15 = New System.Windows.Forms.Button()
        Me._cmd_dia_14 = New System.Windows.Forms.Button()
        Me._cmd_dia_13 = New System.Windows.Forms.Button()
        Me._cmd_dia_12 = New System.Windows.Forms.Button()
        Me._cmd_dia_11 = New System.Windows.Forms.Button()
        Me._cmd_dia_10 = New System.Windows.Forms.Button()
        Me._cmd_dia_9 = New System.Windows.Forms.Button()
        Me._cmd_dia_8 = New System.Windows.Forms.Button()
        Me._cmd_dia_7 = New System.Windows.Forms.Button()
        Me._cmd_dia_6 = New System.Windows.Forms.Button()
        Me._cmd_dia_5 = New System.Windows.Forms.Button()
        Me._cmd_dia_4 = New System.Windows.Forms.Button()
        Me._cmd_dia_3 = New System.Windows.Forms.Button()
        Me._cmd_dia_2 = New System.Windows.Forms.Button()
        Me._cmd_dia_1 = New System.Windows.Forms.Button()
        Me.cmd_ter = New System.Windows.Forms.Button()
        Me.cmd_qua = New System.Windows.Forms.Button()
        Me.cmd_qui = New System.Windows.Forms.Button()
        Me.cmd_sex = New System.Windows.Forms.Button()
        Me.cmd_sab = New System.Windows.Forms.Button()
        Me.cmd_seg = New System.Windows.Forms.Button()
        Me.cmd_dom = New System.Windows.Forms.Button()
        Me._Label3_1 = New System.Windows.Forms.Label()
        Me._Label3_0 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_diferenca = New System.Windows.Forms.Label()
        Me.lbl_data_inicial = New System.Windows.Forms.Label()
        Me.lbl_data_final = New System.Windows.Forms.Label()
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.cmd_dia = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.frm_dados.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmd_dia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd_sair
        '
        Me.cmd_sair.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_sair.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sair.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sair.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd_sair.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sair.Image = CType(resources.GetObject("cmd_sair.Image"), System.Drawing.Bitmap)
        Me.cmd_sair.Location = New System.Drawing.Point(248, 284)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sair.Size = New System.Drawing.Size(37, 37)
        Me.cmd_sair.TabIndex = 63
        Me.cmd_sair.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_sair, "Sai e fecha esta janela.")
        '
        'cmd_data_hoje
        '
        Me.cmd_data_hoje.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_data_hoje.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_data_hoje.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_data_hoje.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_data_hoje.Location = New System.Drawing.Point(8, 300)
        Me.cmd_data_hoje.Name = "cmd_data_hoje"
        Me.cmd_data_hoje.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_data_hoje.Size = New System.Drawing.Size(233, 21)
        Me.cmd_data_hoje.TabIndex = 62
        Me.cmd_data_hoje.Text = "Data Hoje"
        Me.ToolTip1.SetToolTip(Me.cmd_data_hoje, "Posiciona na data de hoje.")
        '
        'cmd_data_final
        '
        Me.cmd_data_final.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_data_final.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_data_final.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_data_final.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_data_final.Image = CType(resources.GetObject("cmd_data_final.Image"), System.Drawing.Bitmap)
        Me.cmd_data_final.Location = New System.Drawing.Point(208, 256)
        Me.cmd_data_final.Name = "cmd_data_final"
        Me.cmd_data_final.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_data_final.Size = New System.Drawing.Size(77, 21)
        Me.cmd_data_final.TabIndex = 60
        Me.cmd_data_final.Text = "Data Final"
        Me.cmd_data_final.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_data_final, "Seleciona data final.")
        '
        'cmd_data_inicial
        '
        Me.cmd_data_inicial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_data_inicial.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_data_inicial.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_data_inicial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_data_inicial.Image = CType(resources.GetObject("cmd_data_inicial.Image"), System.Drawing.Bitmap)
        Me.cmd_data_inicial.Location = New System.Drawing.Point(8, 256)
        Me.cmd_data_inicial.Name = "cmd_data_inicial"
        Me.cmd_data_inicial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_data_inicial.Size = New System.Drawing.Size(77, 21)
        Me.cmd_data_inicial.TabIndex = 56
        Me.cmd_data_inicial.Text = "Data Inicial"
        Me.cmd_data_inicial.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmd_data_inicial, "Seleciona data inicial.")
        '
        'cbo_ano
        '
        Me.cbo_ano.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_ano.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_ano.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_ano.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_ano.Location = New System.Drawing.Point(176, 28)
        Me.cbo_ano.Name = "cbo_ano"
        Me.cbo_ano.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_ano.Size = New System.Drawing.Size(89, 21)
        Me.cbo_ano.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cbo_ano, "Seleciona o ano.")
        '
        'cbo_mes
        '
        Me.cbo_mes.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_mes.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbo_mes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_mes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbo_mes.Location = New System.Drawing.Point(8, 28)
        Me.cbo_mes.Name = "cbo_mes"
        Me.cbo_mes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbo_mes.Size = New System.Drawing.Size(145, 21)
        Me.cbo_mes.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cbo_mes, "Seleciona o mês.")
        '
        'txt_diferenca
        '
        Me.txt_diferenca.AcceptsReturn = True
        Me.txt_diferenca.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txt_diferenca.AutoSize = False
        Me.txt_diferenca.BackColor = System.Drawing.SystemColors.Window
        Me.txt_diferenca.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_diferenca.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_diferenca.Location = New System.Drawing.Point(116, 256)
        Me.txt_diferenca.MaxLength = 5
        Me.txt_diferenca.Name = "txt_diferenca"
        Me.txt_diferenca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_diferenca.Size = New System.Drawing.Size(61, 21)
        Me.txt_diferenca.TabIndex = 58
        Me.txt_diferenca.Text = ""
        '
        'frm_dados
        '
        Me.frm_dados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frm_dados.BackColor = System.Drawing.SystemColors.Control
        Me.frm_dados.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.cbo_ano, Me.cbo_mes, Me._Label3_1, Me._Label3_0})
        Me.frm_dados.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_dados.Location = New System.Drawing.Point(8, 4)
        Me.frm_dados.Name = "frm_dados"
        Me.frm_dados.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_dados.Size = New System.Drawing.Size(276, 233)
        Me.frm_dados.TabIndex = 0
        Me.frm_dados.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me._cmd_dia_42, Me._cmd_dia_41, Me._cmd_dia_40, Me._cmd_dia_39, Me._cmd_dia_38, Me._cmd_dia_37, Me._cmd_dia_36, Me._cmd_dia_35, Me._cmd_dia_34, Me._cmd_dia_33, Me._cmd_dia_32, Me._cmd_dia_31, Me._cmd_dia_30, Me._cmd_dia_29, Me._cmd_dia_28, Me._cmd_dia_27, Me._cmd_dia_26, Me._cmd_dia_25, Me._cmd_dia_24, Me._cmd_dia_23, Me._cmd_dia_22, Me._cmd_dia_21, Me._cmd_dia_20, Me._cmd_dia_19, Me._cmd_dia_18, Me._cmd_dia_17, Me._cmd_dia_16, Me._cmd_dia_15, Me._cmd_dia_14, Me._cmd_dia_13, Me._cmd_dia_12, Me._cmd_dia_11, Me._cmd_dia_10, Me._cmd_dia_9, Me._cmd_dia_8, Me._cmd_dia_7, Me._cmd_dia_6, Me._cmd_dia_5, Me._cmd_dia_4, Me._cmd_dia_3, Me._cmd_dia_2, Me._cmd_dia_1, Me.cmd_ter, Me.cmd_qua, Me.cmd_qui, Me.cmd_sex, Me.cmd_sab, Me.cmd_seg, Me.cmd_dom})
        Me.Panel1.Location = New System.Drawing.Point(8, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(256, 172)
        Me.Panel1.TabIndex = 5
        '
        '_cmd_dia_42
        '
        Me._cmd_dia_42.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_42.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_42.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_42.Image = CType(resources.GetObject("_cmd_dia_42.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_42.Location = New System.Drawing.Point(224, 148)
        Me.cmd_dia.SetIndex(Me._cmd_dia_42, CType(42, Short))
        Me._cmd_dia_42.Name = "_cmd_dia_42"
        Me._cmd_dia_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_42.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_42.TabIndex = 96
        Me._cmd_dia_42.Text = "00"
        Me._cmd_dia_42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_41
        '
        Me._cmd_dia_41.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_41.Location = New System.Drawing.Point(188, 148)
        Me.cmd_dia.SetIndex(Me._cmd_dia_41, CType(41, Short))
        Me._cmd_dia_41.Name = "_cmd_dia_41"
        Me._cmd_dia_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_41.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_41.TabIndex = 95
        Me._cmd_dia_41.Text = "00"
        '
        '_cmd_dia_40
        '
        Me._cmd_dia_40.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_40.Location = New System.Drawing.Point(152, 148)
        Me.cmd_dia.SetIndex(Me._cmd_dia_40, CType(40, Short))
        Me._cmd_dia_40.Name = "_cmd_dia_40"
        Me._cmd_dia_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_40.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_40.TabIndex = 94
        Me._cmd_dia_40.Text = "00"
        '
        '_cmd_dia_39
        '
        Me._cmd_dia_39.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_39.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_39.Location = New System.Drawing.Point(116, 148)
        Me.cmd_dia.SetIndex(Me._cmd_dia_39, CType(39, Short))
        Me._cmd_dia_39.Name = "_cmd_dia_39"
        Me._cmd_dia_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_39.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_39.TabIndex = 93
        Me._cmd_dia_39.Text = "00"
        '
        '_cmd_dia_38
        '
        Me._cmd_dia_38.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_38.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_38.Location = New System.Drawing.Point(80, 148)
        Me.cmd_dia.SetIndex(Me._cmd_dia_38, CType(38, Short))
        Me._cmd_dia_38.Name = "_cmd_dia_38"
        Me._cmd_dia_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_38.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_38.TabIndex = 92
        Me._cmd_dia_38.Text = "00"
        '
        '_cmd_dia_37
        '
        Me._cmd_dia_37.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_37.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_37.Location = New System.Drawing.Point(44, 148)
        Me.cmd_dia.SetIndex(Me._cmd_dia_37, CType(37, Short))
        Me._cmd_dia_37.Name = "_cmd_dia_37"
        Me._cmd_dia_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_37.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_37.TabIndex = 91
        Me._cmd_dia_37.Text = "00"
        '
        '_cmd_dia_36
        '
        Me._cmd_dia_36.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_36.Image = CType(resources.GetObject("_cmd_dia_36.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_36.Location = New System.Drawing.Point(8, 148)
        Me.cmd_dia.SetIndex(Me._cmd_dia_36, CType(36, Short))
        Me._cmd_dia_36.Name = "_cmd_dia_36"
        Me._cmd_dia_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_36.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_36.TabIndex = 90
        Me._cmd_dia_36.Text = "00"
        Me._cmd_dia_36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_35
        '
        Me._cmd_dia_35.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_35.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_35.Image = CType(resources.GetObject("_cmd_dia_35.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_35.Location = New System.Drawing.Point(224, 124)
        Me.cmd_dia.SetIndex(Me._cmd_dia_35, CType(35, Short))
        Me._cmd_dia_35.Name = "_cmd_dia_35"
        Me._cmd_dia_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_35.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_35.TabIndex = 89
        Me._cmd_dia_35.Text = "00"
        Me._cmd_dia_35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_34
        '
        Me._cmd_dia_34.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_34.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_34.Location = New System.Drawing.Point(188, 124)
        Me.cmd_dia.SetIndex(Me._cmd_dia_34, CType(34, Short))
        Me._cmd_dia_34.Name = "_cmd_dia_34"
        Me._cmd_dia_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_34.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_34.TabIndex = 88
        Me._cmd_dia_34.Text = "00"
        '
        '_cmd_dia_33
        '
        Me._cmd_dia_33.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_33.Location = New System.Drawing.Point(152, 124)
        Me.cmd_dia.SetIndex(Me._cmd_dia_33, CType(33, Short))
        Me._cmd_dia_33.Name = "_cmd_dia_33"
        Me._cmd_dia_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_33.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_33.TabIndex = 87
        Me._cmd_dia_33.Text = "00"
        '
        '_cmd_dia_32
        '
        Me._cmd_dia_32.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_32.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_32.Location = New System.Drawing.Point(116, 124)
        Me.cmd_dia.SetIndex(Me._cmd_dia_32, CType(32, Short))
        Me._cmd_dia_32.Name = "_cmd_dia_32"
        Me._cmd_dia_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_32.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_32.TabIndex = 86
        Me._cmd_dia_32.Text = "00"
        '
        '_cmd_dia_31
        '
        Me._cmd_dia_31.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_31.Location = New System.Drawing.Point(80, 124)
        Me.cmd_dia.SetIndex(Me._cmd_dia_31, CType(31, Short))
        Me._cmd_dia_31.Name = "_cmd_dia_31"
        Me._cmd_dia_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_31.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_31.TabIndex = 85
        Me._cmd_dia_31.Text = "00"
        '
        '_cmd_dia_30
        '
        Me._cmd_dia_30.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_30.Location = New System.Drawing.Point(44, 124)
        Me.cmd_dia.SetIndex(Me._cmd_dia_30, CType(30, Short))
        Me._cmd_dia_30.Name = "_cmd_dia_30"
        Me._cmd_dia_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_30.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_30.TabIndex = 84
        Me._cmd_dia_30.Text = "00"
        '
        '_cmd_dia_29
        '
        Me._cmd_dia_29.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_29.Image = CType(resources.GetObject("_cmd_dia_29.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_29.Location = New System.Drawing.Point(8, 124)
        Me.cmd_dia.SetIndex(Me._cmd_dia_29, CType(29, Short))
        Me._cmd_dia_29.Name = "_cmd_dia_29"
        Me._cmd_dia_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_29.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_29.TabIndex = 83
        Me._cmd_dia_29.Text = "00"
        Me._cmd_dia_29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_28
        '
        Me._cmd_dia_28.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_28.Image = CType(resources.GetObject("_cmd_dia_28.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_28.Location = New System.Drawing.Point(224, 100)
        Me.cmd_dia.SetIndex(Me._cmd_dia_28, CType(28, Short))
        Me._cmd_dia_28.Name = "_cmd_dia_28"
        Me._cmd_dia_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_28.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_28.TabIndex = 82
        Me._cmd_dia_28.Text = "00"
        Me._cmd_dia_28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_27
        '
        Me._cmd_dia_27.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_27.Location = New System.Drawing.Point(188, 100)
        Me.cmd_dia.SetIndex(Me._cmd_dia_27, CType(27, Short))
        Me._cmd_dia_27.Name = "_cmd_dia_27"
        Me._cmd_dia_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_27.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_27.TabIndex = 81
        Me._cmd_dia_27.Text = "00"
        '
        '_cmd_dia_26
        '
        Me._cmd_dia_26.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_26.Location = New System.Drawing.Point(152, 100)
        Me.cmd_dia.SetIndex(Me._cmd_dia_26, CType(26, Short))
        Me._cmd_dia_26.Name = "_cmd_dia_26"
        Me._cmd_dia_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_26.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_26.TabIndex = 80
        Me._cmd_dia_26.Text = "00"
        '
        '_cmd_dia_25
        '
        Me._cmd_dia_25.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_25.Location = New System.Drawing.Point(116, 100)
        Me.cmd_dia.SetIndex(Me._cmd_dia_25, CType(25, Short))
        Me._cmd_dia_25.Name = "_cmd_dia_25"
        Me._cmd_dia_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_25.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_25.TabIndex = 79
        Me._cmd_dia_25.Text = "00"
        '
        '_cmd_dia_24
        '
        Me._cmd_dia_24.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_24.Location = New System.Drawing.Point(80, 100)
        Me.cmd_dia.SetIndex(Me._cmd_dia_24, CType(24, Short))
        Me._cmd_dia_24.Name = "_cmd_dia_24"
        Me._cmd_dia_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_24.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_24.TabIndex = 78
        Me._cmd_dia_24.Text = "00"
        '
        '_cmd_dia_23
        '
        Me._cmd_dia_23.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_23.Location = New System.Drawing.Point(44, 100)
        Me.cmd_dia.SetIndex(Me._cmd_dia_23, CType(23, Short))
        Me._cmd_dia_23.Name = "_cmd_dia_23"
        Me._cmd_dia_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_23.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_23.TabIndex = 77
        Me._cmd_dia_23.Text = "00"
        '
        '_cmd_dia_22
        '
        Me._cmd_dia_22.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_22.Image = CType(resources.GetObject("_cmd_dia_22.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_22.Location = New System.Drawing.Point(8, 100)
        Me.cmd_dia.SetIndex(Me._cmd_dia_22, CType(22, Short))
        Me._cmd_dia_22.Name = "_cmd_dia_22"
        Me._cmd_dia_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_22.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_22.TabIndex = 76
        Me._cmd_dia_22.Text = "00"
        Me._cmd_dia_22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_21
        '
        Me._cmd_dia_21.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_21.Image = CType(resources.GetObject("_cmd_dia_21.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_21.Location = New System.Drawing.Point(224, 76)
        Me.cmd_dia.SetIndex(Me._cmd_dia_21, CType(21, Short))
        Me._cmd_dia_21.Name = "_cmd_dia_21"
        Me._cmd_dia_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_21.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_21.TabIndex = 75
        Me._cmd_dia_21.Text = "00"
        Me._cmd_dia_21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_20
        '
        Me._cmd_dia_20.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_20.Location = New System.Drawing.Point(188, 76)
        Me.cmd_dia.SetIndex(Me._cmd_dia_20, CType(20, Short))
        Me._cmd_dia_20.Name = "_cmd_dia_20"
        Me._cmd_dia_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_20.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_20.TabIndex = 74
        Me._cmd_dia_20.Text = "00"
        '
        '_cmd_dia_19
        '
        Me._cmd_dia_19.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_19.Location = New System.Drawing.Point(152, 76)
        Me.cmd_dia.SetIndex(Me._cmd_dia_19, CType(19, Short))
        Me._cmd_dia_19.Name = "_cmd_dia_19"
        Me._cmd_dia_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_19.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_19.TabIndex = 73
        Me._cmd_dia_19.Text = "00"
        '
        '_cmd_dia_18
        '
        Me._cmd_dia_18.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_18.Location = New System.Drawing.Point(116, 76)
        Me.cmd_dia.SetIndex(Me._cmd_dia_18, CType(18, Short))
        Me._cmd_dia_18.Name = "_cmd_dia_18"
        Me._cmd_dia_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_18.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_18.TabIndex = 72
        Me._cmd_dia_18.Text = "00"
        '
        '_cmd_dia_17
        '
        Me._cmd_dia_17.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_17.Location = New System.Drawing.Point(80, 76)
        Me.cmd_dia.SetIndex(Me._cmd_dia_17, CType(17, Short))
        Me._cmd_dia_17.Name = "_cmd_dia_17"
        Me._cmd_dia_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_17.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_17.TabIndex = 71
        Me._cmd_dia_17.Text = "00"
        '
        '_cmd_dia_16
        '
        Me._cmd_dia_16.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_16.Location = New System.Drawing.Point(44, 76)
        Me.cmd_dia.SetIndex(Me._cmd_dia_16, CType(16, Short))
        Me._cmd_dia_16.Name = "_cmd_dia_16"
        Me._cmd_dia_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_16.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_16.TabIndex = 70
        Me._cmd_dia_16.Text = "00"
        '
        '_cmd_dia_15
        '
        Me._cmd_dia_15.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_15.Image = CType(resources.GetObject("_cmd_dia_15.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_15.Location = New System.Drawing.Point(8, 76)
        Me.cmd_dia.SetIndex(Me._cmd_dia_15, CType(15, Short))
        Me._cmd_dia_15.Name = "_cmd_dia_15"
        Me._cmd_dia_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_15.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_15.TabIndex = 69
        Me._cmd_dia_15.Text = "00"
        Me._cmd_dia_15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_14
        '
        Me._cmd_dia_14.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_14.Image = CType(resources.GetObject("_cmd_dia_14.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_14.Location = New System.Drawing.Point(224, 52)
        Me.cmd_dia.SetIndex(Me._cmd_dia_14, CType(14, Short))
        Me._cmd_dia_14.Name = "_cmd_dia_14"
        Me._cmd_dia_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_14.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_14.TabIndex = 68
        Me._cmd_dia_14.Text = "00"
        Me._cmd_dia_14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_13
        '
        Me._cmd_dia_13.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_13.Location = New System.Drawing.Point(188, 52)
        Me.cmd_dia.SetIndex(Me._cmd_dia_13, CType(13, Short))
        Me._cmd_dia_13.Name = "_cmd_dia_13"
        Me._cmd_dia_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_13.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_13.TabIndex = 67
        Me._cmd_dia_13.Text = "00"
        '
        '_cmd_dia_12
        '
        Me._cmd_dia_12.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_12.Location = New System.Drawing.Point(152, 52)
        Me.cmd_dia.SetIndex(Me._cmd_dia_12, CType(12, Short))
        Me._cmd_dia_12.Name = "_cmd_dia_12"
        Me._cmd_dia_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_12.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_12.TabIndex = 66
        Me._cmd_dia_12.Text = "00"
        '
        '_cmd_dia_11
        '
        Me._cmd_dia_11.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_11.Location = New System.Drawing.Point(116, 52)
        Me.cmd_dia.SetIndex(Me._cmd_dia_11, CType(11, Short))
        Me._cmd_dia_11.Name = "_cmd_dia_11"
        Me._cmd_dia_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_11.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_11.TabIndex = 65
        Me._cmd_dia_11.Text = "00"
        '
        '_cmd_dia_10
        '
        Me._cmd_dia_10.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_10.Location = New System.Drawing.Point(80, 52)
        Me.cmd_dia.SetIndex(Me._cmd_dia_10, CType(10, Short))
        Me._cmd_dia_10.Name = "_cmd_dia_10"
        Me._cmd_dia_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_10.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_10.TabIndex = 64
        Me._cmd_dia_10.Text = "00"
        '
        '_cmd_dia_9
        '
        Me._cmd_dia_9.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_9.Location = New System.Drawing.Point(44, 52)
        Me.cmd_dia.SetIndex(Me._cmd_dia_9, CType(9, Short))
        Me._cmd_dia_9.Name = "_cmd_dia_9"
        Me._cmd_dia_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_9.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_9.TabIndex = 63
        Me._cmd_dia_9.Text = "00"
        '
        '_cmd_dia_8
        '
        Me._cmd_dia_8.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_8.Image = CType(resources.GetObject("_cmd_dia_8.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_8.Location = New System.Drawing.Point(8, 52)
        Me.cmd_dia.SetIndex(Me._cmd_dia_8, CType(8, Short))
        Me._cmd_dia_8.Name = "_cmd_dia_8"
        Me._cmd_dia_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_8.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_8.TabIndex = 62
        Me._cmd_dia_8.Text = "00"
        Me._cmd_dia_8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_7
        '
        Me._cmd_dia_7.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_7.Image = CType(resources.GetObject("_cmd_dia_7.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_7.Location = New System.Drawing.Point(224, 28)
        Me.cmd_dia.SetIndex(Me._cmd_dia_7, CType(7, Short))
        Me._cmd_dia_7.Name = "_cmd_dia_7"
        Me._cmd_dia_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_7.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_7.TabIndex = 61
        Me._cmd_dia_7.Text = "00"
        Me._cmd_dia_7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_cmd_dia_6
        '
        Me._cmd_dia_6.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_6.Location = New System.Drawing.Point(188, 28)
        Me.cmd_dia.SetIndex(Me._cmd_dia_6, CType(6, Short))
        Me._cmd_dia_6.Name = "_cmd_dia_6"
        Me._cmd_dia_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_6.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_6.TabIndex = 60
        Me._cmd_dia_6.Text = "00"
        '
        '_cmd_dia_5
        '
        Me._cmd_dia_5.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_5.Location = New System.Drawing.Point(152, 28)
        Me.cmd_dia.SetIndex(Me._cmd_dia_5, CType(5, Short))
        Me._cmd_dia_5.Name = "_cmd_dia_5"
        Me._cmd_dia_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_5.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_5.TabIndex = 59
        Me._cmd_dia_5.Text = "00"
        '
        '_cmd_dia_4
        '
        Me._cmd_dia_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_4.Location = New System.Drawing.Point(116, 28)
        Me.cmd_dia.SetIndex(Me._cmd_dia_4, CType(4, Short))
        Me._cmd_dia_4.Name = "_cmd_dia_4"
        Me._cmd_dia_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_4.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_4.TabIndex = 58
        Me._cmd_dia_4.Text = "00"
        '
        '_cmd_dia_3
        '
        Me._cmd_dia_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_3.Location = New System.Drawing.Point(80, 28)
        Me.cmd_dia.SetIndex(Me._cmd_dia_3, CType(3, Short))
        Me._cmd_dia_3.Name = "_cmd_dia_3"
        Me._cmd_dia_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_3.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_3.TabIndex = 57
        Me._cmd_dia_3.Text = "00"
        '
        '_cmd_dia_2
        '
        Me._cmd_dia_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_2.Location = New System.Drawing.Point(44, 28)
        Me.cmd_dia.SetIndex(Me._cmd_dia_2, CType(2, Short))
        Me._cmd_dia_2.Name = "_cmd_dia_2"
        Me._cmd_dia_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_2.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_2.TabIndex = 56
        Me._cmd_dia_2.Text = "00"
        '
        '_cmd_dia_1
        '
        Me._cmd_dia_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmd_dia_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmd_dia_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmd_dia_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmd_dia_1.Image = CType(resources.GetObject("_cmd_dia_1.Image"), System.Drawing.Bitmap)
        Me._cmd_dia_1.Location = New System.Drawing.Point(8, 28)
        Me.cmd_dia.SetIndex(Me._cmd_dia_1, CType(1, Short))
        Me._cmd_dia_1.Name = "_cmd_dia_1"
        Me._cmd_dia_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmd_dia_1.Size = New System.Drawing.Size(25, 21)
        Me._cmd_dia_1.TabIndex = 55
        Me._cmd_dia_1.Text = "00"
        Me._cmd_dia_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmd_ter
        '
        Me.cmd_ter.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_ter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_ter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_ter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_ter.Location = New System.Drawing.Point(76, 4)
        Me.cmd_ter.Name = "cmd_ter"
        Me.cmd_ter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_ter.Size = New System.Drawing.Size(33, 21)
        Me.cmd_ter.TabIndex = 15
        Me.cmd_ter.Text = "Ter"
        '
        'cmd_qua
        '
        Me.cmd_qua.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_qua.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_qua.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_qua.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_qua.Location = New System.Drawing.Point(112, 4)
        Me.cmd_qua.Name = "cmd_qua"
        Me.cmd_qua.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_qua.Size = New System.Drawing.Size(33, 21)
        Me.cmd_qua.TabIndex = 16
        Me.cmd_qua.Text = "Qua"
        '
        'cmd_qui
        '
        Me.cmd_qui.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_qui.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_qui.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_qui.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_qui.Location = New System.Drawing.Point(148, 4)
        Me.cmd_qui.Name = "cmd_qui"
        Me.cmd_qui.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_qui.Size = New System.Drawing.Size(33, 21)
        Me.cmd_qui.TabIndex = 17
        Me.cmd_qui.Text = "Qui"
        '
        'cmd_sex
        '
        Me.cmd_sex.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sex.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sex.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_sex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sex.Location = New System.Drawing.Point(184, 4)
        Me.cmd_sex.Name = "cmd_sex"
        Me.cmd_sex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sex.Size = New System.Drawing.Size(33, 21)
        Me.cmd_sex.TabIndex = 18
        Me.cmd_sex.Text = "Sex"
        '
        'cmd_sab
        '
        Me.cmd_sab.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_sab.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_sab.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_sab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_sab.Location = New System.Drawing.Point(220, 4)
        Me.cmd_sab.Name = "cmd_sab"
        Me.cmd_sab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_sab.Size = New System.Drawing.Size(33, 21)
        Me.cmd_sab.TabIndex = 19
        Me.cmd_sab.Text = "Sab"
        '
        'cmd_seg
        '
        Me.cmd_seg.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_seg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_seg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_seg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_seg.Location = New System.Drawing.Point(40, 4)
        Me.cmd_seg.Name = "cmd_seg"
        Me.cmd_seg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_seg.Size = New System.Drawing.Size(33, 21)
        Me.cmd_seg.TabIndex = 14
        Me.cmd_seg.Text = "Seg"
        '
        'cmd_dom
        '
        Me.cmd_dom.BackColor = System.Drawing.SystemColors.Control
        Me.cmd_dom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmd_dom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_dom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmd_dom.Location = New System.Drawing.Point(4, 4)
        Me.cmd_dom.Name = "cmd_dom"
        Me.cmd_dom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd_dom.Size = New System.Drawing.Size(33, 21)
        Me.cmd_dom.TabIndex = 13
        Me.cmd_dom.Text = "Dom"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(176, 12)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(41, 17)
        Me._Label3_1.TabIndex = 3
        Me._Label3_1.Text = "&Ano"
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(8, 12)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(41, 17)
        Me._Label3_0.TabIndex = 1
        Me._Label3_0.Text = "&Mês"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 284)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(80, 17)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "Data de &Hoje"
        '
        'lbl_diferenca
        '
        Me.lbl_diferenca.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lbl_diferenca.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_diferenca.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_diferenca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_diferenca.Location = New System.Drawing.Point(116, 240)
        Me.lbl_diferenca.Name = "lbl_diferenca"
        Me.lbl_diferenca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_diferenca.Size = New System.Drawing.Size(65, 17)
        Me.lbl_diferenca.TabIndex = 57
        Me.lbl_diferenca.Text = "&Diferença"
        '
        'lbl_data_inicial
        '
        Me.lbl_data_inicial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_data_inicial.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_data_inicial.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_data_inicial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_data_inicial.Location = New System.Drawing.Point(12, 240)
        Me.lbl_data_inicial.Name = "lbl_data_inicial"
        Me.lbl_data_inicial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_data_inicial.Size = New System.Drawing.Size(65, 17)
        Me.lbl_data_inicial.TabIndex = 55
        Me.lbl_data_inicial.Text = "Data &Inicial"
        '
        'lbl_data_final
        '
        Me.lbl_data_final.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_data_final.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_data_final.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_data_final.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_data_final.Location = New System.Drawing.Point(212, 240)
        Me.lbl_data_final.Name = "lbl_data_final"
        Me.lbl_data_final.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_data_final.Size = New System.Drawing.Size(65, 17)
        Me.lbl_data_final.TabIndex = 59
        Me.lbl_data_final.Text = "Data &Final"
        '
        'bradeza_calendario
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmd_sair
        Me.ClientSize = New System.Drawing.Size(292, 327)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmd_sair, Me.cmd_data_hoje, Me.txt_diferenca, Me.cmd_data_final, Me.cmd_data_inicial, Me.frm_dados, Me.Label1, Me.lbl_diferenca, Me.lbl_data_inicial, Me.lbl_data_final})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(90, 112)
        Me.Name = "bradeza_calendario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Calendário Bradeza"
        Me.frm_dados.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmd_dia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Public WithEvents cmd_sair As System.Windows.Forms.Button
    Public WithEvents cmd_data_hoje As System.Windows.Forms.Button
    Public WithEvents txt_diferenca As System.Windows.Forms.TextBox
    Public WithEvents cmd_data_final As System.Windows.Forms.Button
    Public WithEvents cmd_data_inicial As System.Windows.Forms.Button
    Public WithEvents cbo_ano As System.Windows.Forms.ComboBox
    Public WithEvents cbo_mes As System.Windows.Forms.ComboBox
    Public WithEvents _Label3_1 As System.Windows.Forms.Label
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Public WithEvents frm_dados As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lbl_diferenca As System.Windows.Forms.Label
    Public WithEvents lbl_data_inicial As System.Windows.Forms.Label
    Public WithEvents lbl_data_final As System.Windows.Forms.Label
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents cmd_dia As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents cmd_ter As System.Windows.Forms.Button
    Public WithEvents cmd_qua As System.Windows.Forms.Button
    Public WithEvents cmd_qui As System.Windows.Forms.Button
    Public WithEvents cmd_sex As System.Windows.Forms.Button
    Public WithEvents cmd_sab As System.Windows.Forms.Button
    Public WithEvents cmd_seg As System.Windows.Forms.Button
    Public WithEvents cmd_dom As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_42 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_41 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_40 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_39 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_38 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_37 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_36 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_35 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_34 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_33 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_32 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_31 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_30 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_29 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_28 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_27 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_26 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_25 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_24 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_23 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_22 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_21 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_20 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_19 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_18 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_17 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_16 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_15 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_14 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_13 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_12 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_11 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_10 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_9 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_8 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_7 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_6 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_5 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_4 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_3 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_2 As System.Windows.Forms.Button
    Public WithEvents _cmd_dia_1 As System.Windows.Forms.Button
End Class
