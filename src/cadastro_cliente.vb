' A form whose fields hold labels, text boxes, ActiveX masked edit boxes, check boxes and combo
' boxes, plus one instance each of several CadastroDLL classes and an inscription validator. The
' constructor builds the controls, Dispose releases the component container, and every key press
' the form receives goes to TeclaFuncao together with btnOk and btnSair.
Partial Friend Class cadastro_cliente
    Inherits System.Windows.Forms.Form

    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Public WithEvents txt_codigo As System.Windows.Forms.TextBox
    Public WithEvents _Label3_3 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents msk_cep As AxMSMask.AxMaskEdBox
    Public WithEvents msk_cgc As AxMSMask.AxMaskEdBox
    Public WithEvents msk_cpf As AxMSMask.AxMaskEdBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txt_razao_social As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents txtInscricaoEstadual As System.Windows.Forms.TextBox
    Public WithEvents txtFormaPagamento As System.Windows.Forms.TextBox
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents chk_imprime_duplicata As System.Windows.Forms.CheckBox
    Public WithEvents chk_inativo As System.Windows.Forms.CheckBox
    Public WithEvents txt_orgao_emissor As System.Windows.Forms.TextBox
    Public WithEvents cbo_empresa As System.Windows.Forms.ComboBox
    Public WithEvents cbo_vencimento As System.Windows.Forms.ComboBox
    Public WithEvents cbo_convenio As System.Windows.Forms.ComboBox
    Public WithEvents txt_identidade As System.Windows.Forms.TextBox
    Public WithEvents txt_cidade As System.Windows.Forms.TextBox
    Public WithEvents txt_bairro As System.Windows.Forms.TextBox
    Public WithEvents txt_endereco As System.Windows.Forms.TextBox

    Private lFlagCadastro As Short
    Private lOpcao As Short
    Private lCodigo As Integer

    Private lUltimoUfPreenchido As String

    ''' <summary>
    ''' Field initializers like these run on each construction right after MyBase.New, so every form
    ''' instance gets its own objects before InitializeComponent runs.
    ''' </summary>
    Dim CidadeIBGE As New CadastroDLL.cCidadeIBGE
    Dim Cliente As New CadastroDLL.cCliente
    Dim Convenio As New CadastroDLL.cConvenio
    Dim Credito As New CadastroDLL.cCredito
    Dim Empresa As New CadastroDLL.cEmpresa
    Dim GrupoCliente As New CadastroDLL.cGrupoCliente
    Dim MovimentoNotaFiscalSaidaCabecalho As New CadastroDLL.cMovimentoNotaFiscalSaidaCabecalho
    Dim Vencimento As New CadastroDLL.cVencimento
    Dim ValidaIE As New cValidaInscricaoEstadual

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip

    Public Sub New()
        ' The base Form must be constructed first; VB then runs the field initializers above, and
        ' only then the controls are built.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' False means the call came from the finalizer, where managed components must not be
        ' touched.
        If Disposing Then
            ' The container stays Nothing when the designer added no components that need it, so
            ' it is checked first.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Always reached, so the base form frees its window handle in both cases.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Keys typed inside child controls reach this handler only when the form's KeyPreview is on.
    ''' </summary>
    Private Sub cadastro_cliente_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
