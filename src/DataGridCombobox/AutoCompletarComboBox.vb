' Autocompletes a ComboBox as the user types: the first item starting with the typed text is
' selected and its untyped remainder highlighted, unless the last key was Delete or Backspace.
Namespace DataGridCombobox
    Public Class AutoCompletarComboBox
        Inherits ComboBox
        Private _AutoComplete As Boolean = True
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            _AutoComplete = (e.KeyCode <> Keys.Delete) And (e.KeyCode <> Keys.Back)
            MyBase.OnKeyDown(e)
        End Sub
        Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
            If _AutoComplete Then
                Dim Texto As String = Me.Text
                Dim Index As Integer = Me.FindString(Texto)
                If Index >= 0 Then
                    ' Cleared so the text change raised by setting SelectedIndex skips completion
                    ' instead of re-entering it.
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
