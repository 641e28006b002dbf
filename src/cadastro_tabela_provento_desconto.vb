' A Windows form for creating, browsing, changing and deleting entries of the earnings/deductions
' table, working through one CadastroDLL record object. AtualTela copies that object's current
' record into the controls and rebuilds the calculation-base grid from an "@"-terminated code
' string. AtualTabe does the reverse before Incluir or Alterar. lOpcao records whether the user is
' idle (0), adding (1) or altering (2). lCodigo keeps the code of the record on screen, so OK and
' Cancel can reload it. The navigation buttons move the object's cursor and then redisplay.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class cadastro_tabela_provento_desconto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 whenever the form is deactivated; the constructor loads the last record only while
    ''' it is 0.
    ''' </summary>
    Dim lFlagCadastro As Short
    ''' <summary>
    ''' Set to 1 by Inclui and 2 by cmd_alterar, then reset to 0; cmd_ok picks Incluir or Alterar by
    ''' it, and the duplicate code and name checks on Leave run only when it is 1.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' Code of the record last displayed, found by search or just inserted; Cancel and OK reload by
    ''' it, and Alterar receives it as the key of the record to change.
    ''' </summary>
    Dim lCodigo As Short
    ''' <summary>
    ''' Single shared record object: every Localizar call moves its current record and refills the
    ''' properties that AtualTela reads.
    ''' </summary>
    Private TabelaProventoDesconto As New CadastroDLL.cTabelaProventoDesconto
    Private ADOBind_adodcProventoDesconto As VB6.MBindingCollection
    ''' <summary>The entries of the calculation base the grid lists: code and name.</summary>
    Private dtBaseCalculo As DataTable
    ''' <summary>
    ''' Default instance created lazily by DefInstance; the flag below is True only while
    ''' DefInstance is running the constructor.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As cadastro_tabela_provento_desconto
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Shows the last record with all buttons enabled when one exists; on an empty table it leaves
    ''' only New and Exit usable.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        CentraForm(Me)
        If lFlagCadastro = 0 Then
            DesativaBotoes()
            If TabelaProventoDesconto.LocalizarUltimo() Then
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
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        ' Wired here rather than with Handles, so every KeyDown on the form reaches TeclaFuncao
        ' with the OK and Exit buttons.
        AddHandler MyBase.KeyDown, AddressOf cadastro_tabela_provento_desconto_KeyDown
    End Sub

    Public Shared Property DefInstance() As cadastro_tabela_provento_desconto
        Get
            ' A closed form is disposed and cannot be shown again, so a fresh instance replaces
            ' it.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New cadastro_tabela_provento_desconto()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As cadastro_tabela_provento_desconto)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Appends one row to the bound DataTable, and the grid shows it through the binding made in
    ''' LimpaMSFlexGrid; callers test ExisteItemGridBaseCalculo first so a code appears once.
    ''' </summary>
    Private Sub AdcionaDadosGridBaseCalculo(ByRef x_codigo As Short, ByRef x_nome As String)
        Dim X_Linha As Short

        dtBaseCalculo.Rows.Add(x_codigo, x_nome)
    End Sub

    ''' <summary>
    ''' Browse state: OK and Cancel hidden, navigation shown, code editable; the data frames stay as
    ''' AtualTela left them, disabled.
    ''' </summary>
    Private Sub AtivaBotoes()

        cmd_novo.Enabled = True
        cmd_alterar.Enabled = True
        cmd_excluir.Enabled = True
        cmd_pesquisa.Enabled = True
        cmd_sair.Enabled = True
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
        frm_move.Visible = True
        txt_codigo.Enabled = True

    End Sub

    ''' <summary>
    ''' Enters insert mode and proposes a code: 1 on an empty table, otherwise the last record's
    ''' code plus one, e.g. last 7 gives 8.
    ''' </summary>
    Private Sub Inclui()

        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        txt_codigo.Text = 1
        If TabelaProventoDesconto.LocalizarUltimo() Then
            txt_codigo.Text = TabelaProventoDesconto.Codigo + 1
        End If

    End Sub

    ''' <summary>
    ''' Copies the controls into the record object; Val and fValidaValor2 turn the text into
    ''' numbers, and any state other than Provento checked is stored as "D".
    ''' </summary>
    Private Sub AtualTabe()

        TabelaProventoDesconto.Codigo = Val(txt_codigo.Text)
        TabelaProventoDesconto.Nome = txt_nome.Text
        TabelaProventoDesconto.Valor = fValidaValor2(txt_valor.Text)
        TabelaProventoDesconto.Fracao = txt_fracao.Text
        TabelaProventoDesconto.Percentual = fValidaValor2(txt_percentual.Text)
        If rbtProvento.Checked = True Then
            TabelaProventoDesconto.ProventoouDesconto = "P"
        Else
            TabelaProventoDesconto.ProventoouDesconto = "D"
        End If
        If chkAutomatico.Checked = True Then
            TabelaProventoDesconto.Automatico = True
        Else
            TabelaProventoDesconto.Automatico = False
        End If

        Dim x_linha As Short
        ' The property still holds the loaded record's list, so it is emptied before the grid's
        ' codes are appended.
        TabelaProventoDesconto.BaseparaCalculo = ""
        ' Each entry of the grid as its four-digit code and "@", e.g. "0001@0002@".
        For x_linha = 0 To dtBaseCalculo.Rows.Count - 1
            TabelaProventoDesconto.BaseparaCalculo &= VB6.Format(dtBaseCalculo.Rows(x_linha)("Codigo"), "0000") & "@"
        Next x_linha

    End Sub

    ''' <summary>
    ''' Also stores the displayed code in lCodigo, which is what Cancel and OK later reload.
    ''' </summary>
    Private Sub AtualTela()

        lCodigo = TabelaProventoDesconto.Codigo
        txt_codigo.Text = VB6.Format(TabelaProventoDesconto.Codigo, "#000")
        txt_nome.Text = TabelaProventoDesconto.Nome
        txt_valor.Text = VB6.Format(TabelaProventoDesconto.Valor, "###,##0.00")
        txt_percentual.Text = VB6.Format(TabelaProventoDesconto.Percentual, "##0.00")
        txt_fracao.Text = TabelaProventoDesconto.Fracao
        If TabelaProventoDesconto.ProventoouDesconto = "P" Then
            rbtProvento.Checked = True
        Else
            rbtDesconto.Checked = True
        End If
        If TabelaProventoDesconto.Automatico = True Then
            chkAutomatico.Checked = True
        Else
            chkAutomatico.Checked = False
        End If
        ' Discards the previous record's rows before refilling the grid.
        LimpaMSFlexGrid()
        Dim lTamanho As Short
        Dim contador As Short
        Dim y_codigo As Short
        Dim y_nome As String

        Dim y_string As String = TabelaProventoDesconto.BaseparaCalculo
        If Len(y_string) > 0 Then
            ' Each entry takes five characters, four digits plus "@", so "0001@0002@" (length 10)
            ' holds 2 entries.
            lTamanho = Len(y_string) / 5

            For contador = 1 To lTamanho
                ' Extracts the contador-th code of the list; see RetiraString.
                y_codigo = RetiraString(y_string, contador)
                ' Looking up the name moves the shared object away from the record on screen; the
                ' call after the loop moves it back.
                If TabelaProventoDesconto.LocalizarCodigo(y_codigo) Then
                    y_nome = TabelaProventoDesconto.Nome
                Else
                    ' A code with no matching record is still listed, under a placeholder name.
                    y_nome = "** Não Cadastrado **"
                End If
                ' A code repeated in the stored list gives a message instead of a second row.
                If Not ExisteItemGridBaseCalculo(y_codigo) Then
                    AdcionaDadosGridBaseCalculo(y_codigo, y_nome)
                Else
                    MsgBox("Já existe este provento.", MsgBoxStyle.Information, "Atenção!")
                End If
            Next contador
            ' Restores the object to the displayed record, so navigation and Alterar continue from
            ' it; this runs only when the list was non-empty, because only then did the object
            ' move.
            TabelaProventoDesconto.LocalizarCodigo(Val(txt_codigo.Text))
        End If
        ' Fields become read-only until New or Alter enables them again.
        frmDados.Enabled = False
        frmDados2.Enabled = False
        cmd_mais.Enabled = False

    End Sub

    ''' <summary>
    ''' Disables every action and hides OK and Cancel; each caller then re-enables only what its
    ''' state needs.
    ''' </summary>
    Private Sub DesativaBotoes()

        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_pesquisa.Enabled = False
        cmd_excluir.Enabled = False
        cmd_sair.Enabled = False
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False

    End Sub

    ''' <summary>
    ''' Clears the global gFormAberto when the form closes.
    ''' </summary>
    Private Sub Finaliza()

        gFormAberto = False

    End Sub

    Private Sub PesquisaBaseCalculo()

    End Sub

    ''' <summary>
    ''' Code entry is disabled because Alterar keys the update by lCodigo and not by the text box.
    ''' </summary>
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click

        lOpcao = 2
        DesativaBotoes()
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frmDados.Enabled = True
        frmDados2.Enabled = True
        cmd_mais.Enabled = True
        txt_codigo.Enabled = False
        txt_valor.Focus()
    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click

        ' At the first record the cursor stays put, and focus moves to Next.
        If TabelaProventoDesconto.LocalizarAnterior() Then
            AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.Information, "Atenção!")
            cmd_proximo.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Drops unsaved edits by reloading record lCodigo; if it is not found, e.g. nothing had been
    ''' shown yet, the form falls back to the empty state with only New and Exit.
    ''' </summary>
    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click

        LimpaTela()
        lOpcao = 0
        If TabelaProventoDesconto.LocalizarCodigo(lCodigo) Then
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

    ''' <summary>
    ''' Builds a new empty DataTable (Codigo as Short, Nome) and rebinds the grid to it;
    ''' dtBaseCalculo is created only here, so it stays Nothing until the first call.
    ''' </summary>
    Private Sub LimpaMSFlexGrid()

        dtBaseCalculo = New DataTable("BaseCalculo")
        dtBaseCalculo.Columns.Add("Codigo", GetType(Short))
        dtBaseCalculo.Columns.Add("Nome", GetType(String))
        dgDados.SetDataBinding(dtBaseCalculo, "")

    End Sub

    ''' <summary>
    ''' The blank state defaults to Desconto.
    ''' </summary>
    Private Sub LimpaTela()

        txt_codigo.Text = ""
        txt_nome.Text = ""
        txt_valor.Text = ""
        txt_percentual.Text = ""
        txt_fracao.Text = ""
        rbtProvento.Checked = False
        rbtDesconto.Checked = True
        chkAutomatico.Checked = False
        LimpaMSFlexGrid()

    End Sub

    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

        ' Deletion needs a code above 0 and a Yes answer, with No as the default button;
        ' afterwards the last remaining record is shown, or the empty state.
        If Val(txt_codigo.Text) > 0 Then
            If MsgBox("Deseja realmente excluir este registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Exclusão de Registro!") = MsgBoxResult.Yes Then
                If TabelaProventoDesconto.Excluir(Val(txt_codigo.Text)) Then
                    LimpaTela()
                    If TabelaProventoDesconto.LocalizarUltimo() Then
                        AtualTela()
                    Else
                        DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.Information, "Erro de Verificação!")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lists every other entry by name for adding to the calculation base; the current code is
    ''' excluded so an entry cannot be its own base. The chosen item is added when the combo loses
    ''' focus.
    ''' </summary>
    Private Sub cmd_mais_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_mais.Click

        cboProventoDesconto.Visible = True
        cboProventoDesconto.DataSource = TabelaProventoDesconto.MontaDS( _
            "SELECT Codigo, Nome FROM Tabela_Provento_Desconto " & _
            "WHERE Codigo <> " & Val(txt_codigo.Text) & " " & _
            "ORDER BY Nome").Tables("Tabela_Provento_Desconto").DefaultView
        cboProventoDesconto.DisplayMember = "Nome"
        cboProventoDesconto.ValueMember = "Codigo"
        cboProventoDesconto.Focus()

    End Sub

    ''' <summary>
    ''' Clears the screen, then Inclui proposes the next code and the data frames are opened for
    ''' typing.
    ''' </summary>
    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click

        LimpaTela()
        Inclui()
        frmDados.Enabled = True
        frmDados2.Enabled = True
        cmd_mais.Enabled = True
        txt_nome.Focus()

    End Sub

    ''' <summary>
    ''' Validates and then saves according to lOpcao. After any save attempt, successful or not, it
    ''' reloads record lCodigo so the screen shows stored data. A failed insert leaves lCodigo on
    ''' the previous record. Runtime errors are shown as a message.
    ''' </summary>
    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        On Error GoTo erro

        If ValidaCampos() Then
            ' Buttons return to browse state before the save, so they do so even when the save
            ' fails.
            AtivaBotoes()
            If lOpcao = 1 Then
                AtualTabe()
                If TabelaProventoDesconto.Incluir() = True Then
                    lCodigo = Val(txt_codigo.Text)
                Else
                    MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.Information, "Erro de Verificação!")
                End If
            Else
                If lOpcao = 2 Then
                    AtualTabe()
                    If TabelaProventoDesconto.Alterar(lCodigo) = False Then
                        MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.Information, "Erro de Verificação!")
                    End If
                End If
            End If
            lOpcao = 0

            ' Rereads the record so the grid names and formatted values reflect what was stored.
            TabelaProventoDesconto.LocalizarCodigo(lCodigo)
            AtualTela()
            cmd_novo.Focus()
        End If

        Exit Sub

erro:
        MsgBox(ErrorToString())

    End Sub

    ''' <summary>
    ''' Returns the numero-th code (1-based) of an "@"-terminated list, or 0 when the list is empty
    ''' or has fewer entries. For "0001@0002@" and numero 2: the "@" at 5 is entry 1, so the start
    ''' moves to 6; the "@" at 10 is entry 2, and Mid(6, 4) = "0002" gives 2.
    ''' </summary>
    Public Function RetiraString(ByRef x_string As String, ByRef numero As Short) As Short
        RetiraString = 0
        Dim y_posicao2 As Short
        Dim y_posicao1 As Short = 1
        Dim y_posicao As Short = 1

        If Len(x_string) > 0 Then
            ' The position starts at 0 and is incremented before Mid, so the first character
            ' examined is position 1.
            While y_posicao2 <= Len(x_string)
                y_posicao2 = y_posicao2 + 1
                If Mid(x_string, y_posicao2, 1) = "@" Then
                    If y_posicao = numero Then
                        RetiraString = CShort(Mid(x_string, y_posicao1, CShort(y_posicao2 - y_posicao1)))
                        Exit While
                    Else
                        y_posicao = y_posicao + 1
                        y_posicao1 = y_posicao2 + 1
                    End If
                End If
            End While
        End If

    End Function

    ''' <summary>
    ''' Needs a code above 0, a name, and at least one of a non-zero value, a non-zero percentage or
    ''' a fraction; on the first failure it focuses that field and returns False.
    ''' </summary>
    Public Function ValidaCampos() As Boolean

        ValidaCampos = False
        If Not (Val(txt_codigo.Text) > 0) Then
            MsgBox("Informe o código.", MsgBoxStyle.Information, "Atenção!")
            txt_codigo.Focus()
            Exit Function
        End If
        If txt_nome.Text = "" Then
            MsgBox("Informe o nome do provento/desconto.", MsgBoxStyle.Information, "Atenção!")
            txt_nome.Focus()
            Exit Function
        End If
        If fValidaValor2(txt_valor.Text) = 0 And fValidaValor2(txt_percentual.Text) = 0 And txt_fracao.Text = "" Then
            MsgBox("Informe o valor, percentual ou fração.", MsgBoxStyle.Information, "Atenção!")
            txt_valor.Focus()
            Exit Function
        End If

        ValidaCampos = True

    End Function

    ''' <summary>
    ''' The modal search dialog leaves its choice in the global gString; its first field is taken as
    ''' the code, and an empty gString means nothing was chosen.
    ''' </summary>
    Private Sub cmd_pesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_pesquisa.Click

        Dim ConsultaTabelaProventoDesconto As New consulta_tabela_provento_desconto
        ConsultaTabelaProventoDesconto.ShowDialog()

        If Len(gString) > 0 Then
            lCodigo = RetiraGString(1)
            If TabelaProventoDesconto.LocalizarCodigo(lCodigo) Then
                AtualTela()

            End If
        End If

    End Sub

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click

        ' Jumps to the first record, or reports an empty table.
        If TabelaProventoDesconto.LocalizarPrimeiro() Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.Information, "Erro de Verificação!")

        End If

    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click

        ' At the last record the cursor stays put, and focus moves to Previous.
        If TabelaProventoDesconto.LocalizarProximo() Then
            AtualTela()
        Else
            MsgBox("Fim de Arquivo.", MsgBoxStyle.Information, "Atenção!")
            cmd_anterior.Focus()
        End If

    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

        ' Jumps to the last record, or reports an empty table.
        If TabelaProventoDesconto.LocalizarUltimo() Then
            AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.Information, "Erro de Verificação!")
        End If

    End Sub

    Private Sub cadastro_tabela_provento_desconto_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate

        ' Marks the form as having lost activation; see lFlagCadastro.
        lFlagCadastro = 1

    End Sub

    Private Sub cadastro_tabela_provento_desconto_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

        Finaliza()

    End Sub

    Private Sub MarcaCelulaBaseCalculo()
    End Sub

    Public Function ExisteItemGridBaseCalculo(ByRef x_codigo As Short) As Boolean

        ' DataTable.Select with a filter such as "Codigo = 5"; True when any row matches.
        ExisteItemGridBaseCalculo = dtBaseCalculo.Select("Codigo = " & x_codigo).Length > 0

    End Function

    ''' <summary>
    ''' Enter moves to the name field; a key left at 0 after ValidaInteiro is swallowed.
    ''' </summary>
    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_nome.Focus()
        End If

        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
        ' Pads the code to three digits, e.g. "7" becomes "007".
        txt_codigo.Text = VB6.Format(txt_codigo.Text, "#000")

        ' Only while inserting, an existing code refocuses the field; it is not cleared.
        If lOpcao = 1 And Val(txt_codigo.Text) > 0 Then
            If TabelaProventoDesconto.LocalizarCodigo(Val(txt_codigo.Text)) Then
                MsgBox("Já existe Provento/Desconto cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", MsgBoxStyle.Information, "Duplicidade de Registro!")
                txt_codigo.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to whichever of the two radio buttons is checked.
    ''' </summary>
    Private Sub txt_fracao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_fracao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            If rbtProvento.Checked = True Then
                rbtProvento.Focus()
            Else
                rbtDesconto.Focus()
            End If
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_valor.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave

        ' Only while inserting, a duplicate name only warns: Yes keeps it, and No returns focus to
        ' the name.
        If lOpcao = 1 And txt_nome.Text <> "" Then
            If TabelaProventoDesconto.LocalizarNome(txt_nome.Text) Then
                If MsgBox("Já existe Provento/Desconto cadastrado com este nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Duplicidade de Registro!") = MsgBoxResult.No Then
                    txt_nome.Focus()
                End If
            End If

        End If

    End Sub

    Private Sub txt_percentual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_percentual.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_fracao.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub txt_percentual_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_percentual.Leave

        ' Reformats the percentage to two decimals when focus leaves.
        txt_percentual.Text = VB6.Format(txt_percentual.Text, "##0.00")

    End Sub

    Private Sub txt_valor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_valor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_percentual.Focus()
        End If

        If KeyAscii = 0 Then eventArgs.Handled = True


    End Sub

    Private Sub txt_valor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_valor.Leave

        ' Reformats the value with thousands grouping and two decimals when focus leaves.
        txt_valor.Text = VB6.Format(txt_valor.Text, "###,##0.00")

    End Sub

    ''' <summary>
    ''' Enter moves focus to the grid, which fires the Leave handler that adds the selection.
    ''' </summary>
    Private Sub cboProventoDesconto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboProventoDesconto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            dgDados.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Adds the selected entry, whose value is its Codigo, unless already listed, then hides the
    ''' combo whether or not anything was chosen.
    ''' </summary>
    Private Sub cboProventoDesconto_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProventoDesconto.Leave

        If cboProventoDesconto.SelectedIndex <> -1 Then
            If Not ExisteItemGridBaseCalculo(CShort(Val(cboProventoDesconto.SelectedValue))) Then
                AdcionaDadosGridBaseCalculo(CShort(Val(cboProventoDesconto.SelectedValue)), cboProventoDesconto.Text)
            Else
                MsgBox("Já existe este provento.", MsgBoxStyle.Information, "Atenção!")
            End If
        End If
        cboProventoDesconto.Visible = False

    End Sub

    ''' <summary>
    ''' Enter on the checkbox moves to OK, the end of the Enter-key field chain.
    ''' </summary>
    Private Sub chkAutomatico_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkAutomatico.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter on either radio button moves to the checkbox.
    ''' </summary>
    Private Sub rbtProvento_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rbtProvento.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            chkAutomatico.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub rbtDesconto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rbtDesconto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            chkAutomatico.Focus()
        End If

        If KeyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Hands every key press on the form to TeclaFuncao with the OK and Exit buttons.
    ''' </summary>
    Private Sub cadastro_tabela_provento_desconto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
