' Declares the controls and data objects of a configuration entry form and routes its key presses.
' The three CadastroDLL objects are created once for each form instance and are shared by all of
' its handlers. Every KeyDown event of the form goes to TeclaFuncao together with the OK and exit
' buttons.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class cadastro_configuracao
    Inherits System.Windows.Forms.Form

	Public WithEvents txt_quantidade_periodo As System.Windows.Forms.TextBox
	Public WithEvents msk_custo_duplicata As System.Windows.Forms.TextBox
	Public WithEvents cmd_sair As System.Windows.Forms.Button
	Public WithEvents chk_unifica_caixa As System.Windows.Forms.CheckBox
	Public WithEvents cmd_cancelar As System.Windows.Forms.Button
	Public WithEvents cmd_ok As System.Windows.Forms.Button
	Public WithEvents cbo_formulario As System.Windows.Forms.ComboBox
	Public WithEvents txt_mensagem_cobranca As System.Windows.Forms.TextBox
	Public WithEvents chk_leitora_cheque As System.Windows.Forms.CheckBox
	Public WithEvents txt_quantidade_ilha As System.Windows.Forms.TextBox
	Public WithEvents chk_ecf_resumido As System.Windows.Forms.CheckBox
	Public WithEvents Label23 As System.Windows.Forms.Label
	Public WithEvents Label25 As System.Windows.Forms.Label
	Public WithEvents chkAutomacaoBomba As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These initializers run right after MyBase.New and before InitializeComponent, so the objects
    ''' already exist when any handler fires.
    ''' </summary>
    Dim Configuracao As New CadastroDLL.cConfiguracao
    Dim ConfiguracaoCheque As New CadastroDLL.cConfiguracaoCheque
    Dim Setup As New CadastroDLL.cSetup
    Dim lCampo As Short

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Designer components are released only on explicit disposal; when Disposing is False,
		' only the base cleanup runs.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
#End Region

	''' <summary>
	''' A form-level KeyDown sees keys aimed at child controls only when the form's KeyPreview is
	''' True.
	''' </summary>
	Private Sub cadastro_configuracao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		TeclaFuncao(e, cmd_ok, cmd_sair)
	End Sub
End Class
