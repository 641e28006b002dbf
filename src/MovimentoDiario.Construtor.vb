' A Windows Forms form that holds three Boolean flags, one instance of each of ten CadastroDLL
' classes, and six event-bound buttons. Each instance gets its own set of these objects. Dispose
' releases the designer's component list before handing off to the base form.
Partial Public Class MovimentoDiario
    Inherits System.Windows.Forms.Form

    Private lIniciouBomba As Boolean = False
    Private lIniciouTransferencia As Boolean = False
    Private lIniciouSuprimentoCaixa As Boolean = False
    ''' <summary>
    ''' In Visual Basic, field initializers run right after MyBase.New and before
    ''' InitializeComponent, so these objects exist before any control is built.
    ''' </summary>
    Private Bomba As New CadastroDLL.cBomba
    Private MovBomba As New CadastroDLL.cMovimentoBomba
    Private ComposicaoCaixa As New CadastroDLL.cComposicaoCaixa
    Private Configuracao As New CadastroDLL.cConfiguracao
    Private Funcionario As New CadastroDLL.cFuncionario
    Private Produto As New CadastroDLL.cProduto
    Private SubEstoque As New CadastroDLL.cSubEstoque
    Private SuprimentoCaixa As New CadastroDLL.cSuprimentoCaixa
    Private TipoSubEstoque As New CadastroDLL.cTipoSubEstoque
    Private TransferenciaInternaEstoque As New CadastroDLL.cTransferenciaInternaEstoque

#Region " Código gerado pelo Windows Form Designer "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component list is released only on an explicit Dispose (disposing True), and only
        ' when it is not Nothing.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form's Dispose runs in every case, after the component list.
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
#End Region

End Class
