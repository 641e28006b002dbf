Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class calc_litro
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' Form-level key presses are routed to calc_litro_KeyDown through this handler rather than
		' a Handles clause.
		AddHandler MyBase.KeyDown, AddressOf calc_litro_KeyDown
	End Sub

#Region "Upgrade Support "
	''' <summary>
	''' DefInstance builds a new form whenever none exists yet or the previous one was disposed, so
	''' closing the form never leaves a dead instance to reuse.
	''' </summary>
	Private Shared m_vb6FormDefInstance As calc_litro
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As calc_litro
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New calc_litro
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
	
	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		' Cancel reports back through the globals: a zero value and an empty string.
		gValor = 0
		gString = ""
		Me.Close()
	End Sub
	
	Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
		' gValor is overwritten with the litres, and gString packs litres then total sale, each
		' followed by "|@|".
		gValor = fValidaValor2(lbl_quantidade_litros.Text)
		gString = CStr(fValidaValor2(lbl_quantidade_litros.Text)) & "|@|"
		gString = gString & CStr(fValidaValor2(txt_total_venda.Text)) & "|@|"
		Me.Close()
	End Sub
	
	Private Sub calc_litro_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		CentraForm(Me)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		
		' On entry gValor carries the price per litre, shown with four decimals.
		lbl_preco_venda.Text = VB6.Format(gValor, "###,##0.0000")
		
	End Sub
	
	Private Sub txt_total_venda_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_total_venda.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' A typed period becomes a comma. Enter moves focus to OK and is swallowed because
		' KeyAscii is set to 0.
		If KeyAscii = 46 Then
			KeyAscii = 44
			eventArgs.KeyChar = Chr(KeyAscii)
		ElseIf KeyAscii = 13 Then 
            KeyAscii = 0
            cmd_ok.Focus()
        End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txt_total_venda_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_total_venda.Leave
		txt_total_venda.Text = VB6.Format(txt_total_venda.Text, "###,##0.00")
		' Litres are the total divided by the price, e.g. a total of 50,00 at a price of 5,0000
		' gives 10,00 litres.
		lbl_quantidade_litros.Text = VB6.Format(fValidaValor2(txt_total_venda.Text) / fValidaValor4(lbl_preco_venda.Text), "###,##0.00")
	End Sub

	Private Sub calc_litro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		' The key event is passed to TeclaFuncao along with the OK and cancel buttons.
		TeclaFuncao(e, cmd_ok, cmd_cancelar)
	End Sub
End Class
