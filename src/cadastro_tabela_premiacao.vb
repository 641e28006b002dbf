' Maintains the bonus tables of the current company (gEmpresa), one row per month, on a form that
' pairs a data grid with an editable record panel. Premiacao holds the current record: its
' Localizar methods load it, AtualTela copies it onto the screen, and AtualTabe copies the screen
' back into it before Incluir or Alterar. lOpcao tells which mode the form is in (0 browsing, 1
' inserting, 2 altering), and lData keeps the month key used to find the shown record again after
' a save or a cancel. Button states are switched as a group by AtivaBotoes and DesativaBotoes, and
' the grid is reloaded only after saves and deletions.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Friend Class cadastro_tabela_premiacao
    Inherits System.Windows.Forms.Form
    'UPGRADE_NOTE: DefInt A-Z statement was removed. Variables were explicitly declared as type Short. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC85C-C3B8-4C2D-9BE3-3D2F8FCB96CF"'
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Mode flag: 1 is set by Inclui, 2 by the Alterar button, and OK and Cancel put it back to 0;
    ''' the grid and the month field's Leave check both depend on it.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' First day of the month of the record last shown or saved; Cancel and OK look the record up
    ''' again by this key.
    ''' </summary>
    Dim lData As Date
    Dim lSQl As String

    ''' <summary>
    ''' Holds one record at a time, so every Localizar call replaces what AtualTela will show next.
    ''' </summary>
    Dim Premiacao As New CadastroDLL.cPremiacao

    ''' <summary>
    ''' InitializeComponent must run before anything touches a control; the grid is then filled, and
    ''' the last record is shown if one exists, otherwise only Novo and Sair are left usable.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        '13/11/07 - Realizado testes 1

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)

        AtualizaMSFlexGrid()

        'Verifica se é para abrir no modo de inclusão
        If lFlagCadastro = 0 Then

            ' Everything is disabled first, so only one of the two branches below decides which
            ' buttons come back.
            DesativaBotoes()

            'Localizar ultimo registro 
            If Premiacao.LocalizarUltimo(gEmpresa) = True Then
                AtualTela()
                AtivaBotoes()
            Else
                cmd_novo.Enabled = True
                cmd_sair.Enabled = True
            End If

            cmd_novo.Focus()

        Else

            lFlagCadastro = 0

        End If

        ' Attached here instead of with Handles; TeclaFuncao receives the OK and Sair buttons on
        ' every key press over the form.
        AddHandler MyBase.KeyDown, AddressOf cadastro_tabela_premiacao_KeyDown

    End Sub

    ''' <summary>
    ''' Browsing layout: navigation and the grid are usable, OK and Cancel are hidden.
    ''' </summary>
    Private Sub AtivaBotoes()
        cmd_novo.Enabled = True
        cmd_alterar.Enabled = True
        cmd_excluir.Enabled = True
        cmd_sair.Enabled = True
        dgDados.Enabled = True
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
        frm_move.Visible = True
        msk_mes_ano.Enabled = True
    End Sub

    Private Sub AtualizaMSFlexGrid()

        Dim lConsulta As String

        ' The column order matters: dgDados_CurrentCellChanged reads column 0 of the selected row
        ' as the month key.
        lConsulta = "SELECT [Mes Ano], [Valor Base], [Percentual Base 1], [Percentual Comissao 1]," & _
               " [Percentual Base 2], [Percentual Comissao 2], [Percentual Base 3], [Percentual Comissao 3]" & _
               " FROM Tabela_Premiacao" & _
               " WHERE Empresa = " & CStr(gEmpresa) & _
               " ORDER BY [Mes Ano]"

        dgDados.DataSource = Premiacao.MontaDS(lConsulta)
        ' Must match the table name inside the DataSet returned by MontaDS, or the grid shows no
        ' rows.
        dgDados.DataMember = "Tabela_Premiacao"


    End Sub

    Private Sub AtualTabe()

        Premiacao.Empresa = gEmpresa
        ' The mask holds only mm/yyyy, so "01/" is added in front to give the first day of that
        ' month, which is the form of every key used here.
        Premiacao.MesAno = CDate(Format(CDate("01/" & msk_mes_ano.CtlText), "dd/MM/yyyy"))
        Premiacao.ValorBase = fValidaValor2(msk_valor.Text)
        Premiacao.PercentualBase1 = Val(txt_percentual_1.Text)
        Premiacao.PercentualComissao1 = Val(txt_premiacao_1.Text)
        Premiacao.PercentualBase2 = Val(txt_percentual_2.Text)
        Premiacao.PercentualComissao2 = Val(txt_premiacao_2.Text)
        Premiacao.PercentualBase3 = Val(txt_percentual_3.Text)
        Premiacao.PercentualComissao3 = Val(txt_premiacao_3.Text)

        ' Keeps lData equal to the key just taken from the screen, so the later LocalizarCodigo in
        ' cmd_ok_Click finds this record.
        lData = Premiacao.MesAno

    End Sub

    Private Sub AtualTela()

        lData = Premiacao.MesAno

        ' Writes defaultText, the same property ValidaCampos and the month field's Leave handler
        ' read, while Inclui and LimpaTela write CtlText.
        msk_mes_ano.defaultText = VB6.Format(Premiacao.MesAno, "mm") & "/" & VB6.Format(Premiacao.MesAno, "yyyy")
        msk_valor.Text = VB6.Format(Premiacao.ValorBase, "###,##0.00")
        txt_percentual_1.Text = VB6.Format(Premiacao.PercentualBase1, "##0")
        txt_premiacao_1.Text = VB6.Format(Premiacao.PercentualComissao1, "##0")
        txt_percentual_2.Text = VB6.Format(Premiacao.PercentualBase2, "##0")
        txt_premiacao_2.Text = VB6.Format(Premiacao.PercentualComissao2, "##0")
        txt_percentual_3.Text = VB6.Format(Premiacao.PercentualBase3, "##0")
        txt_premiacao_3.Text = VB6.Format(Premiacao.PercentualComissao3, "##0")

        ' The panel stays read-only after loading until Novo or Alterar enables it again.
        frm_dados.Enabled = False

    End Sub

    ''' <summary>
    ''' Leaves OK and Cancel hidden; each caller makes them visible itself when it needs them.
    ''' </summary>
    Private Sub DesativaBotoes()

        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_excluir.Enabled = False
        cmd_sair.Enabled = False
        dgDados.Enabled = False
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False

    End Sub

    Private Sub Finaliza()
        gFormAberto = False
    End Sub

    ''' <summary>
    ''' Starts an insertion: the month defaults to gDataDef and is moved to the month after the
    ''' latest stored table when one exists.
    ''' </summary>
    Private Sub Inclui()

        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True

        msk_mes_ano.CtlText = VB6.Format(gDataDef, "mm") & "/" & VB6.Format(gDataDef, "yyyy")

        If Premiacao.LocalizarUltimo(gEmpresa) = True Then
            ' Adding 35 days to the first of a month always lands in the following month: from a
            ' 31-day month it reaches day 5 of the next, from a 28-day month day 8, so only month
            ' and year are kept.
            msk_mes_ano.CtlText = VB6.Format(System.DateTime.FromOADate(Premiacao.MesAno.ToOADate + 35), "mm") & "/" & VB6.Format(System.DateTime.FromOADate(Premiacao.MesAno.ToOADate + 35), "yyyy")
        End If


    End Sub

    ''' <summary>
    ''' Alteration mode keeps the month field disabled so the key cannot change, which lets Alterar
    ''' be called with the same lData that AtualTabe recomputes.
    ''' </summary>
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click

        lOpcao = 2
        DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        msk_mes_ano.Enabled = False
        msk_valor.Focus()

    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        If Premiacao.LocalizarAnterior() = True Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            cmd_proximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Discards the edit and shows the record given by lData again; if it is gone, only Novo and
    ''' Sair stay enabled.
    ''' </summary>
    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click

        LimpaTela()
        lOpcao = 0

        If Premiacao.LocalizarCodigo(gEmpresa, lData) = True Then
            AtualTela()
            AtivaBotoes()
            cmd_alterar.Focus()
        Else
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
            cmd_novo.Focus()
        End If


    End Sub

    Private Sub LimpaMSFlexGrid()

    End Sub

    Private Sub LimpaTela()

        ' Resets the mask to its empty placeholder form, which Val in cmd_excluir_Click reads as
        ' 0.
        msk_mes_ano.CtlText = "__/____"
        msk_valor.Text = ""
        txt_percentual_1.Text = ""
        txt_premiacao_1.Text = ""
        txt_percentual_2.Text = ""
        txt_premiacao_2.Text = ""
        txt_percentual_3.Text = ""
        txt_premiacao_3.Text = ""

    End Sub

    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

        ' Val reads only the leading digits of the mask text, so "__/____" gives 0 and nothing is
        ' deleted, while a filled month such as "03/..." gives 3.
        If Val(msk_mes_ano.CtlText) > 0 Then

            If MsgBox("Deseja excluir este registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Exclusão de Registro!") = MsgBoxResult.Yes Then

                ' The key is built the same way as in AtualTabe, first day of the shown month.
                If Premiacao.Excluir(gEmpresa, (CDate(Format(CDate("01/" & msk_mes_ano.CtlText), "dd/MM/yyyy")))) = True Then

                    LimpaTela()

                    ' After a deletion the latest remaining table is shown; the grid is reloaded
                    ' in both branches so the deleted row disappears.
                    If Premiacao.LocalizarUltimo(gEmpresa) = True Then
                        AtualTela()
                        AtualizaMSFlexGrid()
                    Else
                        AtualizaMSFlexGrid()
                        DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If

                Else
                    MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")

                End If

            End If

        End If

    End Sub

    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click

        LimpaTela()
        Inclui()
        frm_dados.Enabled = True
        msk_mes_ano.Focus()

    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click

        ' Any runtime error below, such as CDate failing on the mask text, shows its message and
        ' ends the handler.
        On Error GoTo TRATA_ERRO

        If ValidaCampos() Then

            ' The browsing layout is restored before saving, whether or not the save succeeds.
            AtivaBotoes()

            If lOpcao = 1 Then

                AtualTabe()

                If Premiacao.Incluir = True Then

                    lData = CDate(Format(CDate("01/" & msk_mes_ano.CtlText), "dd/MM/yyyy"))

                Else

                    MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Erro de Verificação!")

                End If

            ElseIf lOpcao = 2 Then

                ' Refreshes Premiacao from the screen and sets lData to the month shown, which
                ' equals the stored key because the month field was disabled.
                AtualTabe()

                If Premiacao.Alterar(gEmpresa, lData) = False Then

                    lData = CDate(Format(CDate("01/" & msk_mes_ano.CtlText), "dd/MM/yyyy"))

                    MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Erro de Verificação!")

                End If

            End If

            ' Reloading from storage makes the screen show what was actually saved; if the key is
            ' not found the panel is just cleared.
            If Premiacao.LocalizarCodigo(gEmpresa, lData) = True Then
                AtualTela()
                AtualizaMSFlexGrid()
            Else
                LimpaTela()
            End If

            lOpcao = 0
            cmd_novo.Focus()

        End If

        Exit Sub

TRATA_ERRO:
        MsgBox(ErrorToString)

    End Sub

    ''' <summary>
    ''' Returns -1 when every field passes and 0 otherwise, so callers can test it directly in an
    ''' If; checks run in screen order and stop at the first failure, focusing that field.
    ''' </summary>
    Function ValidaCampos() As Short

        Dim lDataTabe As String

        ValidaCampos = 0

        ' Only a month/year that parses as a date with "01/" added in front counts as filled.
        lDataTabe = "01/" & msk_mes_ano.defaultText

        If Not IsDate(lDataTabe) Then
            MsgBox("Informe o mês/ano da tabela.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            msk_mes_ano.Focus()
        ElseIf fValidaValor2(msk_valor.Text) <= 0 Then
            MsgBox("Informe o valor base p/ premiação.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            msk_valor.Focus()
        ElseIf Val(txt_percentual_1.Text) <= 0 Then
            MsgBox("Informe o percentual sobre valor base.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_percentual_1.Focus()
        ElseIf Val(txt_premiacao_1.Text) <= 0 Then
            MsgBox("Informe a premiação.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_premiacao_1.Focus()
        ElseIf Val(txt_percentual_2.Text) <= 0 Then
            MsgBox("Informe o percentual sobre valor base.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_percentual_2.Focus()
        ElseIf Val(txt_premiacao_2.Text) <= 0 Then
            MsgBox("Informe a premiação.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_premiacao_2.Focus()
        ElseIf Val(txt_percentual_3.Text) <= 0 Then
            MsgBox("Informe o percentual sobre valor base.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_percentual_3.Focus()
        ElseIf Val(txt_premiacao_3.Text) <= 0 Then
            MsgBox("Informe a premiação.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            txt_premiacao_3.Focus()
        Else
            ValidaCampos = -1
        End If

    End Function

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        If Premiacao.LocalizarPrimeiro() = True Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
        End If
    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        If Premiacao.LocalizarProximo() = True Then
            AtualTela()
        Else
            MsgBox("Fim de Arquivo.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
            cmd_anterior.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        If Premiacao.LocalizarUltimo(gEmpresa) = True Then
            AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
        End If
    End Sub

    ''' <summary>
    ''' Marks that the form has lost activation at least once.
    ''' </summary>
    Private Sub cadastro_tabela_premiacao_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        'Flag da classe cadastros
        lFlagCadastro = 1
    End Sub

    ''' <summary>
    ''' Clearing gFormAberto lets the rest of the program know this form is no longer open.
    ''' </summary>
    Private Sub cadastro_tabela_premiacao_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Enter is consumed (set to 0) and focus moves on; the same pattern chains month, value, the
    ''' three base/bonus pairs and finally OK.
    ''' </summary>
    Private Sub msk_mes_ano_KeyPressEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxMSMask.MaskEdBoxEvents_KeyPressEvent) Handles msk_mes_ano.KeyPressEvent
        Dim KeyAscii As Short = eventArgs.keyAscii
        If KeyAscii = 13 Then
            KeyAscii = 0
            msk_valor.Focus()
        End If
        eventArgs.keyAscii = KeyAscii
    End Sub

    ''' <summary>
    ''' Duplicate check, only while inserting and only once the month parses as a date; the local
    ''' lData string shadows the field, so the field keeps its value.
    ''' </summary>
    Private Sub msk_mes_ano_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_mes_ano.Leave
        '08/05/98 - Verifica a duplicidade do mês/ano da tabela de premiação

        Dim lData As String

        If lOpcao > 0 Then
            lData = "01/" & msk_mes_ano.defaultText
            If (lOpcao = 1 And IsDate(lData)) Then
                If Premiacao.LocalizarCodigo(gEmpresa, CDate(lData)) = True Then
                    MsgBox("Já existe tabela de premiação cadastrada nesta data." & vbLf & vbLf & "Mude a data informada.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Duplicidade de Registro!")
                    msk_mes_ano.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub msk_valor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles msk_valor.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        ' A typed period is turned into a comma (ASCII 46 to 44) before it reaches the field.
        If KeyAscii = 46 Then
            KeyAscii = 44
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            txt_percentual_1.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        ' A zeroed key is marked Handled so the control never receives it.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub msk_valor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msk_valor.Leave
        ' Val stops at the first comma, so "0,50" gives 0 and the text is left unformatted; larger
        ' values get two decimals and group separators.
        If Val(msk_valor.Text) > 0 Then
            msk_valor.Text = VB6.Format(msk_valor.Text, "###,##0.00")
        End If
    End Sub

    Private Sub txt_percentual_1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_percentual_1.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_premiacao_1.Focus()
        End If

        ' ValidaInteiro receives the key after Enter has already been zeroed; whatever value
        ' KeyAscii holds afterwards decides whether the key is swallowed.
        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txt_percentual_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_percentual_1.Leave
        ' Rewrites positive entries as plain integers with the "##0" pattern used by AtualTela.
        If Val(txt_percentual_1.Text) > 0 Then
            txt_percentual_1.Text = VB6.Format(txt_percentual_1.Text, "##0")
        End If
    End Sub
    Private Sub txt_percentual_2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_percentual_2.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_premiacao_2.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_percentual_2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_percentual_2.Leave
        If Val(txt_percentual_2.Text) > 0 Then
            txt_percentual_2.Text = VB6.Format(txt_percentual_2.Text, "##0")
        End If
    End Sub
    Private Sub txt_percentual_3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_percentual_3.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_premiacao_3.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_percentual_3_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_percentual_3.Leave
        If Val(txt_percentual_3.Text) > 0 Then
            txt_percentual_3.Text = VB6.Format(txt_percentual_3.Text, "##0")
        End If
    End Sub

    Private Sub txt_premiacao_1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_premiacao_1.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_percentual_2.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_premiacao_1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_premiacao_1.Leave
        If Val(txt_premiacao_1.Text) > 0 Then
            txt_premiacao_1.Text = VB6.Format(txt_premiacao_1.Text, "##0")
        End If
    End Sub

    Private Sub txt_premiacao_2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_premiacao_2.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_percentual_3.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_premiacao_2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_premiacao_2.Leave
        If Val(txt_premiacao_2.Text) > 0 Then
            txt_premiacao_2.Text = VB6.Format(txt_premiacao_2.Text, "##0")
        End If
    End Sub

    Private Sub txt_premiacao_3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_premiacao_3.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If

        Call ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_premiacao_3_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_premiacao_3.Leave
        If Val(txt_premiacao_3.Text) > 0 Then
            txt_premiacao_3.Text = VB6.Format(txt_premiacao_3.Text, "##0")
        End If
    End Sub

    ''' <summary>
    ''' Only in browsing mode does selecting a grid row load that month's record, so an edit in
    ''' progress is never overwritten from the grid.
    ''' </summary>
    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged

        If lOpcao = 0 Then
            lData = CDate(dgDados.Item(dgDados.CurrentRowIndex, 0))
            If Premiacao.LocalizarCodigo(gEmpresa, lData) = True Then
                AtualTela()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Forwards every key pressed over the form to TeclaFuncao along with the OK and Sair buttons.
    ''' </summary>
    Private Sub cadastro_tabela_premiacao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
