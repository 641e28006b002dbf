' Shows a month calendar of 42 day buttons and lets the user mark an initial and a final date by
' clicking them, shows the day count between the two, and can derive the final date from a typed
' day count. The month and year combos drive MontaCalendario, which redraws the grid and
' highlights the marked dates. The l_tipo_data mode decides whether the next day click sets the
' initial or the final date, and each click toggles it. After each mark, TransportaData writes the
' chosen dates into gString, separated by "|@|".
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class bradeza_calendario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One-character mode, "i" or "f", set only by MudaMensagem and read by cmd_dia_Click to pick
    ''' which date a day click sets.
    ''' </summary>
    Private l_tipo_data As New VB6.FixedLengthString(1)
    Private l_transporta_data As Boolean
    Private l_data_i As Date
    Private l_data_f As Date
    ''' <summary>
    ''' Counts TransportaData calls since Load; the final date is only added to gString from the
    ''' second call onward.
    ''' </summary>
    Private l_qtd_click As Short
    ''' <summary>
    ''' Cache keyed by file path so each icon file is loaded once and the same Image is shared by
    ''' every button that shows it.
    ''' </summary>
    Private l_icones As New System.Collections.Generic.Dictionary(Of String, Image)

    ''' <summary>
    ''' Selects the combo items whose ItemData equals the month and year. If no item matches, such
    ''' as a year outside 1900 to 2030, that combo keeps its current selection.
    ''' </summary>
    Private Sub AtualizaMesAno(ByRef x_mes As Short, ByRef x_ano As Short)
        Dim l_cont As Short
        For l_cont = 0 To cbo_mes.Items.Count - 1
            If VB6.GetItemData(cbo_mes, l_cont) = x_mes Then
                cbo_mes.SelectedIndex = l_cont
                Exit For
            End If
        Next l_cont
        For l_cont = 0 To cbo_ano.Items.Count - 1
            If VB6.GetItemData(cbo_ano, l_cont) = x_ano Then
                cbo_ano.SelectedIndex = l_cont
                Exit For
            End If
        Next l_cont
    End Sub

    Private Sub CalculaDiferenca()
        ' Signed day count from initial to final, e.g. 01/03/2005 to 15/03/2005 gives 14; it is
        ' negative if the final date is earlier.
        txt_diferenca.Text = CStr(DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(cmd_data_inicial.Text), CDate(cmd_data_final.Text)))
    End Sub

    Private Sub Finaliza()
        gFormAberto = False
    End Sub

    Private Sub LimpaDias()
        Dim l_cont As Short
        For l_cont = 1 To 42
            cmd_dia(l_cont).Text = ""
            cmd_dia(l_cont).Visible = True
        Next l_cont
    End Sub

    ''' <summary>
    ''' Image.FromFile throws if the file is missing, and a failed load is not cached, so the next
    ''' call tries again.
    ''' </summary>
    Private Function CarregaIcone(ByVal x_caminho As String) As Image
        If Not l_icones.ContainsKey(x_caminho) Then
            l_icones.Add(x_caminho, Image.FromFile(x_caminho))
        End If
        Return l_icones(x_caminho)
    End Function

    Private Sub MontaCalendario()
        ' monta o mês de acordo com o mês/ano mostrados no calendário * 26/01/2005 *
        Dim l_dia, l_cont As Short
        Dim l_data_aux, l_data_aux2 As Date
        ' Builds a day-first string such as "01/03/2005" from the combos' ItemData, so parsing
        ' relies on a day/month/year date culture.
        l_data_aux = CDate("01" & "/" & VB6.Format(VB6.GetItemData(cbo_mes, cbo_mes.SelectedIndex), "00") & "/" & VB6.Format(VB6.GetItemData(cbo_ano, cbo_ano.SelectedIndex), "0000"))
        l_data_aux2 = CDate("01/" & CStr(Month(l_data_aux)) & "/" & CStr(Year(l_data_aux)))
        For l_cont = 1 To 42
            cmd_dia(l_cont).Text = ""
            cmd_dia(l_cont).Visible = True
            cmd_dia(l_cont).Image = Nothing
            ' Slots 1, 8, ... 36 form the first column of the 6x7 grid and get the red icon; slots
            ' 7, 14, ... 42 form the last column and get the blue one.
            If (l_cont = 1 Or l_cont = 8 Or l_cont = 15 Or l_cont = 22 Or l_cont = 29 Or l_cont = 36) Then
                cmd_dia(l_cont).Image = CarregaIcone("\vb5\sgp\icons\dia_vermelho.bmp")
            End If
            If (l_cont = 7 Or l_cont = 14 Or l_cont = 21 Or l_cont = 28 Or l_cont = 35 Or l_cont = 42) Then
                cmd_dia(l_cont).Image = CarregaIcone("\vb5\sgp\icons\dia_azul.bmp")
            End If
        Next l_cont
        ' Format "w" gives the weekday with Sunday as 1. If the 1st is a Wednesday (4), l_dia
        ' starts at 3, so day 1 lands in slot 4. A 31-day month starting on Saturday ends in slot
        ' 37, within the 42 slots.
        l_dia = CShort(CDbl(VB6.Format(l_data_aux2, "w")) - 1)
        Do While Month(l_data_aux2) = Month(l_data_aux)
            l_dia = l_dia + 1
            cmd_dia(l_dia).Text = CStr(DateAndTime.Day(l_data_aux2))
            cmd_dia(l_dia).Enabled = True
            l_data_aux2 = System.DateTime.FromOADate(l_data_aux2.ToOADate + 1)
        Loop
        ' Runs after the day numbers are placed, so only slots left blank are hidden. The
        ' highlight icons are applied here, after the weekend icons, so they replace them.
        For l_cont = 1 To 42
            If cmd_dia(l_cont).Text = "" Then
                cmd_dia(l_cont).Visible = False
            End If
            If (Val(VB6.Format(cmd_data_inicial.Text, "mm")) = VB6.GetItemData(cbo_mes, cbo_mes.SelectedIndex) And _
                Val(VB6.Format(cmd_data_inicial.Text, "yyyy")) = VB6.GetItemData(cbo_ano, cbo_ano.SelectedIndex)) Then
                ' A blank slot gives Val 0, which never equals a day, so hidden buttons are never
                ' highlighted.
                If Val(cmd_dia(l_cont).Text) = Val(VB6.Format(cmd_data_inicial.Text, "dd")) Then
                    cmd_dia(l_cont).Image = CarregaIcone("\vb5\sgp\icons\dia_inicial.bmp")
                End If
            End If
            ' Checked after the initial date, so when both dates are the same day the final icon
            ' wins.
            If (Val(VB6.Format(cmd_data_final.Text, "mm")) = VB6.GetItemData(cbo_mes, cbo_mes.SelectedIndex) And _
                Val(VB6.Format(cmd_data_final.Text, "yyyy")) = VB6.GetItemData(cbo_ano, cbo_ano.SelectedIndex)) Then
                If Val(cmd_dia(l_cont).Text) = Val(VB6.Format(cmd_data_final.Text, "dd")) Then
                    cmd_dia(l_cont).Image = CarregaIcone("\vb5\sgp\icons\dia_final.bmp")
                End If
            End If
        Next l_cont
    End Sub

    ''' <summary>
    ''' Besides the tooltip, this sets the click mode. A value other than "i" or "f" leaves
    ''' l_tipo_data unchanged.
    ''' </summary>
    Private Sub MudaMensagem(ByRef x_tipo_data As String)
        Dim l_cont As Short
        Dim l_mensagem As String
        If x_tipo_data = "f" Then
            l_tipo_data.Value = "f"
            l_mensagem = "Marca a data final."
        ElseIf x_tipo_data = "i" Then
            l_tipo_data.Value = "i"
            l_mensagem = "Marca a data inicial."
        End If
        For l_cont = 1 To 42
            ToolTip1.SetToolTip(cmd_dia(l_cont), l_mensagem)
        Next l_cont
    End Sub

    Private Sub PreencheCboAno()
        cbo_ano.Items.Clear()
        Dim l_ano As Short
        For l_ano = 1900 To 2030
            ' ItemData holds the numeric year that AtualizaMesAno and MontaCalendario compare and
            ' format.
            cbo_ano.Items.Add(New VB6.ListBoxItem(CStr(l_ano), l_ano))
        Next l_ano
    End Sub

    Private Sub PreencheCboMes()
        cbo_mes.Items.Clear()
        Dim l_data_do_mes As Date = CDate("01/01/2000")
        Dim l_mes As Short
        For l_mes = 1 To 12
            ' Replaces characters 4-5 of the "01/01/2000" text with the month number, e.g. month 3
            ' gives "01/03/2000". Its "mmmm" format supplies the localized month name, and
            ' ItemData keeps the number.
            l_data_do_mes = CDate(Mid(CStr(l_data_do_mes), 1, 3) & VB6.Format(l_mes, "00") & Mid(CStr(l_data_do_mes), 6, 5))
            cbo_mes.Items.Add(New VB6.ListBoxItem(VB6.Format(l_data_do_mes, "mmmm"), l_mes))
        Next l_mes
    End Sub

    ''' <summary>
    ''' Assigns gString rather than appending, replacing the "|@|" set in Load. The first call gives
    ''' "initial|@|"; later calls give "initial|@|final|@|", but only when the two dates differ.
    ''' </summary>
    Private Sub TransportaData()
        l_qtd_click = l_qtd_click + 1
        If l_transporta_data Then
            ' poe o traco pra separar as datas
            gString = CStr(l_data_i) & "|@|"
            If l_qtd_click > 1 Then
                If l_data_i <> l_data_f Then
                    gString = gString & CStr(l_data_f) & "|@|"
                End If
            End If
        End If
    End Sub

    Private Sub cbo_ano_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_ano.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Redraws with the selection as it stands when the key arrives.
        MontaCalendario()
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' agiliza o evento click.
            cbo_ano.SelectedIndex = cbo_ano.SelectedIndex
            ' Enter moves from year to month; the month combo's Enter handler moves back to year.
            cbo_mes.Focus()
        End If
        If KeyAscii = 0 Then
            ' Marks Enter as handled so the combo does not process the key further.
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cbo_ano_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo_ano.Leave
    End Sub

    Private Sub cbo_mes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbo_mes.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            ' agiliza o evento click.
            cbo_ano.SelectedIndex = cbo_ano.SelectedIndex
            cbo_ano.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cbo_mes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbo_mes.Leave
    End Sub

    Private Sub cmd_data_final_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_data_final.Click
        ' muda a mensagem do tooltip, como referencia, e nada mais e
        Dim l_passa As String
        l_passa = "f"
        MudaMensagem(l_passa)
    End Sub

    Private Sub cmd_data_inicial_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_data_inicial.Click
        ' muda a mensagem do tooltip, como referencia, e nada mais e'
        Dim l_passa As String
        l_passa = "i"
        MudaMensagem(l_passa)
    End Sub

    Private Sub cmd_dia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_dia.Click
        Dim Index As Short = cmd_dia.GetIndex(CType(eventSender, System.Windows.Forms.Button))

        ' After each date is set, the mode flips, so clicks alternate: initial, final, initial,
        ' and so on.
        If l_tipo_data.Value = "i" Then
            ' se a data for inicial, entao...
            cmd_data_inicial.Text = CStr(CDate(VB6.Format(cmd_dia(Index).Text, "00") & "/" & VB6.Format(VB6.GetItemData(cbo_mes, cbo_mes.SelectedIndex), "00") & "/" & VB6.Format(VB6.GetItemData(cbo_ano, cbo_ano.SelectedIndex), "0000")))
            l_data_i = CDate(cmd_data_inicial.Text)
            Dim l_passa As String = "f"
            MudaMensagem(l_passa)
            cmd_data_final.Focus()
        Else
            cmd_data_final.Text = CStr(CDate(VB6.Format(cmd_dia(Index).Text, "00") & "/" & VB6.Format(VB6.GetItemData(cbo_mes, cbo_mes.SelectedIndex), "00") & "/" & VB6.Format(VB6.GetItemData(cbo_ano, cbo_ano.SelectedIndex), "0000")))
            l_data_f = CDate(cmd_data_final.Text)
            Dim l_passa As String = "i"
            MudaMensagem(l_passa)
            cmd_data_inicial.Focus()
        End If
        ' TransportaData runs before the redraw; MontaCalendario must run after the button text
        ' changes so the new date is highlighted.
        TransportaData()
        MontaCalendario()
        CalculaDiferenca()
    End Sub

    Private Sub cmd_data_hoje_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_data_hoje.Click
        Dim l_ano, l_mes As Short
        ' Same long-date caption as Load, e.g. weekday, day, month name and year, refreshed on
        ' each click.
        cmd_data_hoje.Text = VB6.Format(Today, "dddd, d") & " de " & VB6.Format(Today, "mmmm") & " de " & VB6.Format(Today, "yyyy")
        ' atualiza o mes/ano de acordo com a data de hoje
        l_mes = CShort(VB6.Format(Today, "MM"))
        l_ano = CShort(VB6.Format(Today, "yyyy"))
        AtualizaMesAno(l_mes, l_ano)
        MontaCalendario()
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub bradeza_calendario_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Runs on every activation, so whenever the form regains focus the grid jumps back to the
        ' current month.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        LimpaDias()
        ' monta o calendario corrente
        Dim l_mes, l_ano As Short

        l_mes = CShort(VB6.Format(Today, "MM"))
        l_ano = CShort(VB6.Format(Today, "yyyy"))
        AtualizaMesAno(l_mes, l_ano)

        MontaCalendario()
    End Sub

    Private Sub bradeza_calendario_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The combos must be filled before Activated calls AtualizaMesAno, or there would be no
        ' items to select.
        CentraForm(Me)
        PreencheCboMes()
        PreencheCboAno()
        ' Both dates start as today, so the first difference shown is 0.
        cmd_data_inicial.Text = VB6.Format(Today, "dd/mm/yyyy")
        cmd_data_final.Text = VB6.Format(Today, "dd/mm/yyyy")
        cmd_data_hoje.Text = VB6.Format(Today, "dddd, d") & " de " & VB6.Format(Today, "mmmm") & " de " & VB6.Format(Today, "yyyy")

        MudaMensagem("i")
        l_data_i = CDate(cmd_data_inicial.Text)
        l_data_f = CDate(cmd_data_final.Text)
        l_transporta_data = False

        ' inicia trazendo '|@|', para indicar q nenhuma data foi marcada.
        gString = gString & "|@|"
        ' The count starts at zero, so the first day click sends only the initial date.
        l_transporta_data = True
        l_qtd_click = 0
    End Sub

    Private Sub bradeza_calendario_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Clears the gFormAberto flag when the form closes.
        Finaliza()
    End Sub

    Private Sub txt_diferenca_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_diferenca.Enter
        ' Selects the whole count so typing replaces it.
        txt_diferenca.SelectionStart = 0
        txt_diferenca.SelectionLength = Len(txt_diferenca.Text)
    End Sub

    Private Sub txt_diferenca_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_diferenca.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter moves focus to the final date button, which also fires txt_diferenca_Leave and
            ' so applies the typed count.
            cmd_data_final.Focus()
            Dim l_passa As String = "f"
            MudaMensagem(l_passa)
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_diferenca_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_diferenca.Leave
        ' a diferenca em dias deve vir aqui para que adicionemos a data_inicial.
        cmd_data_final.Text = CStr(System.DateTime.FromOADate(CDate(cmd_data_inicial.Text).ToOADate + Val(txt_diferenca.Text)))

        l_data_f = CDate(cmd_data_final.Text)
        TransportaData()
        MontaCalendario()
    End Sub

    Private Sub _cmd_dia_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _cmd_dia_3.Click
    End Sub

    Private Sub cbo_ano_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Redesenha o mês depois que a tecla mudou o mês ou o ano escolhido.
        MontaCalendario()
    End Sub

    Private Sub cbo_mes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Redesenha o mês depois que a tecla mudou o mês ou o ano escolhido.
        MontaCalendario()
    End Sub
End Class
