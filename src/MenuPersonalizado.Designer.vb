Partial Class MenuPersonalizado

#Region "Windows Form Designer generated code "
  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub
  Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
    If Disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(Disposing)
  End Sub
  Private components As System.ComponentModel.IContainer
  Public ToolTip1 As System.Windows.Forms.ToolTip
  Friend WithEvents Timer1 As System.Windows.Forms.Timer
  Friend WithEvents TimerEmail As System.Windows.Forms.Timer
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MenuPersonalizado))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
    Me.TimerEmail = New System.Windows.Forms.Timer(Me.components)
    '
    'Timer1
    '
    Me.Timer1.Interval = 1000
    '
    'TimerEmail
    '
    Me.TimerEmail.Enabled = True
    '
    'MenuPersonalizado
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(312, 62)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(4, 23)
    Me.MaximizeBox = False
    Me.Name = "MenuPersonalizado"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "SGP Cad.Versão " & sgp_variaveis_globais.gVersaoSGP & " Chamando Cadastro..."
    Me.WindowState = System.Windows.Forms.FormWindowState.Minimized

  End Sub
#End Region

End Class
