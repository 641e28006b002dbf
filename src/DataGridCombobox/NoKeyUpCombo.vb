' Selects the first item starting with the typed text and highlights the rest, and also withholds
' key-up messages from the control. OnKeyDown sets the flag that OnTextChanged reads, so Delete or
' Backspace suppress completion for the text change that follows.
Namespace DataGridCombobox
    Public Class NoKeyUpCombo
        Inherits ComboBox

        Const WM_KEYUP As Integer = &H101
        Private _AutoComplete As Boolean = True
        Protected Overrides Sub WndProc(ByRef theMessage As Message)
            ' Only WM_KEYUP is dropped, so the base control never processes key releases; every
            ' other message passes through unchanged.
            If theMessage.Msg <> WM_KEYUP Then
                MyBase.WndProc(theMessage)
            End If
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            _AutoComplete = (e.KeyCode <> Keys.Delete) And (e.KeyCode <> Keys.Back)
            MyBase.OnKeyDown(e)
        End Sub
        Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
            If _AutoComplete Then
                Dim Texto As String = Me.Text
                Dim Index As Integer = Me.FindString(Texto)
                If Index >= 0 Then
                    _AutoComplete = False
                    Me.SelectedIndex = Index
                    _AutoComplete = True
                    Me.Select(Texto.Length, Me.Text.Length)

                End If


            End If

            MyBase.OnTextChanged(e)
        End Sub

    End Class
End Namespace
