' A search dialog that trades text with its caller through the shared gString: it shows a preset
' term on load, and on Enter writes back the typed text and the case checkbox state, each followed
' by "|@|", then closes.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports adoConecta_sb
Imports emailLANVATO

Friend Class localizar
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		Me.Close()

	End Sub

	Private Sub localizar_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		txt_localizar.Text = gString
		' Clearing here means that closing without pressing Enter leaves gString empty.
		gString = ""

	End Sub

	Private Sub txt_localizar_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_localizar.Enter

		txt_localizar.SelectionStart = 0
		txt_localizar.SelectionLength = Len(txt_localizar.Text)

	End Sub

	Private Sub txt_localizar_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_localizar.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		If KeyAscii = 13 Then
			KeyAscii = 0
			' Example: typing "abc" with the box checked yields "abc|@|True|@|".
			gString = txt_localizar.Text & "|@|"
			If chk_diferenciar.CheckState = System.Windows.Forms.CheckState.Checked Then
				gString = gString & "True|@|"
			Else
				gString = gString & "False|@|"
			End If
			Me.Close()
		End If
		' Only Enter sets KeyAscii to zero, so only that key is suppressed and all others reach
		' the text box.
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
