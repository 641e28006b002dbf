' Maintains a table of banks, each with a code and a name, through a CadastroDLL.cBanco object
' that holds the current record and does lookups, navigation, inserts, updates and deletions. The
' form has three modes kept in lOpcao: browse (0), insert (1) and edit (2). The New, Alter, OK and
' Cancel handlers move between these modes and switch the button groups with AtivaBotoes and
' DesativaBotoes. After each successful positioning call on Banco, AtualTela copies the current
' record to the screen and into lCodigo, which is the record Cancel and OK return to.
Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic.Compatibility
Imports CadastroDLL
Friend Class cadastro_banco
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Starts at 0 and is set to 1 by Deactivate; the constructor loads the last record only when
	''' it is 0.
	''' </summary>
	Dim lFlagCadastro As Short
	''' <summary>
	''' The Leave checks run only in mode 1, and grid selection loads records only in mode 0, so a
	''' record being edited is not overwritten.
	''' </summary>
	Dim lOpcao As Short
	''' <summary>
	''' Code of the record last shown or saved; Cancel, OK and the error path all go back to it with
	''' LocalizarCodigo.
	''' </summary>
	Dim lCodigo As Short
	Dim lSQl As String
	''' <summary>
	''' Localizar calls fill Banco's Codigo and Nome; these same properties are set before Incluir
	''' or Alterar.
	''' </summary>
	Dim Banco As New CadastroDLL.cBanco

	
    Sub New()
        MyBase.New()

        

        'Carrega a tela 
        InitializeComponent()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        Call CentraForm(Me)
        Call AtualizaMSFlexGrid()

        ' If LocalizarUltimo finds nothing, as with an empty table, only New and Exit stay
        ' enabled.
        If lFlagCadastro = 0 Then
            DesativaBotoes()
            If Banco.LocalizarUltimo Then
                Call AtualTela()
                AtivaBotoes()
            Else
                Me.cmd_novo.Enabled = True
                Me.cmd_sair.Enabled = True
            End If
            Me.cmd_novo.Focus()
        Else
            lFlagCadastro = 0
        End If

        AddHandler MyBase.KeyDown, AddressOf cadastro_banco_KeyDown
    End Sub
	Private Sub AtualizaMSFlexGrid()
        Me.dgDados.DataSource = Banco.MontaDS("SELECT Codigo, Nome FROM Bancos ORDER BY Nome")
        ' DataMember selects the table named Bancos inside the data source that MontaDS returns.
        Me.dgDados.DataMember = "Bancos"

    End Sub
	Private Sub AtualTela()
		' Updating lCodigo here lets a later Cancel come back to whatever record was last shown.
		lCodigo = Banco.Codigo
		txt_codigo.Text = CStr(Banco.Codigo)
		txt_nome.Text = Banco.Nome
		' Disabling the data frame keeps the fields read-only while browsing.
		frm_dados.Enabled = False
	End Sub
	Private Sub Finaliza()
		gFormAberto = False
	End Sub
	''' <summary>
	''' Proposes the next code as the last code plus one. For example, a last code of 7 gives "08".
	''' With no records the text stays 0, which gives "01". The "00" format only pads, so 123 still
	''' shows as "123".
	''' </summary>
	Private Sub Inclui()
		lOpcao = 1
		DesativaBotoes()
		cmd_novo.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		txt_codigo.Text = CStr(0)
        If Banco.LocalizarUltimo Then
            txt_codigo.Text = CStr(Banco.Codigo)
        End If
        txt_codigo.Text = VB6.Format(Val(txt_codigo.Text) + 1, "00")
	End Sub

    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
        Call GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        DesativaBotoes()
        ' The Alter button stays visible but disabled while the edit is pending.
        cmd_alterar.Visible = True
        cmd_alterar.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        frm_dados.Enabled = True
        ' The code is the key passed to Alterar, so it cannot be changed in edit mode.
        txt_codigo.Enabled = False
        txt_nome.Focus()
    End Sub

    Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
        Call GravaAuditoria(1, Me.Name, 13, "")
        If Banco.LocalizarAnterior() Then
            Call AtualTela()
        Else
            MsgBox("Início de Arquivo.", 64, "Atenção!")
            cmd_proximo.Focus()
        End If
    End Sub

    Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
        Call GravaAuditoria(1, Me.Name, 9, "")
        LimpaTela()
        lOpcao = 0
        ' lCodigo still holds the record shown before New or Alter, so Cancel goes back to it. If
        ' that record cannot be found, for example because the table is empty, only New and Exit
        ' stay enabled.
        If Banco.LocalizarCodigo(lCodigo) Then
            Call AtualTela()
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
        txt_codigo.Text = ""
        txt_nome.Text = ""
    End Sub

    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
        Call GravaAuditoria(1, Me.Name, 4, "")
        ' Empty or zero codes never reach the confirmation. Style 292 is Yes/No with a question
        ' icon and No as the default button, and 6 means Yes.
        If Val(Me.txt_codigo.Text) > 0 Then
            If MsgBox("Deseja excluir este registro?", 292, "Atenção!") = 6 Then
                If Banco.Excluir(CShort(txt_codigo.Text)) Then
                    Call LimpaTela()
                    ' After a deletion the screen moves to the last remaining record, and the grid
                    ' is reloaded either way.
                    If Banco.LocalizarUltimo() Then
                        Call AtualTela()
                        Call AtualizaMSFlexGrid()
                    Else
                        Call AtualizaMSFlexGrid()
                        DesativaBotoes()
                        cmd_novo.Enabled = True
                        cmd_sair.Enabled = True
                        cmd_novo.Focus()
                    End If
                Else
                    MsgBox("Não foi possivel excluir este registro!", 64, "Erro de Verificação!")
                End If
            End If
        End If
    End Sub

    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
        Call GravaAuditoria(1, Me.Name, 2, "")
        Call LimpaTela()
        Call Inclui()
        frm_dados.Enabled = True
        txt_nome.Focus()
    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        On Error GoTo Erro_Cmd_OK
        ' ValidaCampos returns -1 (True) only when both fields pass; otherwise it shows a message
        ' and returns 0.
        If Me.ValidaCampos Then
            ' Browse-mode buttons come back before the save runs, so a failed insert or update
            ' still leaves the form usable.
            AtivaBotoes()
            If lOpcao = 1 Then 'Inclui
                ' Prefixing "" keeps a Nothing value from reaching CShort. Conversion errors jump
                ' to Erro_Cmd_OK, which shows the message and returns to browse mode.
                Banco.Codigo = CShort("" & txt_codigo.Text)
                Banco.Nome = "" & txt_nome.Text

                If Banco.Incluir Then
                    ' Setting lCodigo to the new code makes the LocalizarCodigo below show the new
                    ' record. If the insert fails, lCodigo keeps the previous record.
                    lCodigo = CShort(Val(txt_codigo.Text))
                Else
                    MsgBox("Não foi possível incluir este registro!", 64, "Erro de Verificação!")
                End If
            ElseIf lOpcao = 2 Then 'Altera
                Banco.Nome = "" & txt_nome.Text
                ' In edit mode lCodigo already equals the shown code, so the relocate below
                ' reloads the edited record.
                If Not Banco.Alterar(CShort(txt_codigo.Text)) Then
                    MsgBox("Não foi possível alterar este registro!", 64, "Erro de Verificação!")
                End If
            End If
            If Banco.LocalizarCodigo(lCodigo) Then
                Call AtualTela()
                Call AtualizaMSFlexGrid()
            End If
            lOpcao = 0
            Me.cmd_novo.Focus()
        End If
        Exit Sub
Erro_Cmd_OK:
        ' Shows the runtime error text, then returns to browse mode on the last known record. If
        ' that record is not found, it clears the screen and leaves only New and Exit enabled.
        MsgBox(ErrorToString)
        lOpcao = 0
        If Banco.LocalizarCodigo(lCodigo) Then
            Call AtualTela()
        Else
            LimpaTela()
            DesativaBotoes()
            cmd_novo.Enabled = True
            cmd_sair.Enabled = True
        End If
    End Sub

    Public Function ValidaCampos() As Short

        ValidaCampos = 0

        If Val(txt_codigo.Text) <= 0 Then
            MsgBox("Informe o código do Banco.", 64, "Atenção!")
            txt_codigo.Focus()
        ElseIf txt_nome.Text <= "" Then
            MsgBox("Informe o nome do Banco.", 64, "Atenção!")
            txt_nome.Focus()
        Else
            ValidaCampos = CShort(-1)
        End If

    End Function
    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        Call GravaAuditoria(1, Me.Name, 12, "")
        If Banco.LocalizarPrimeiro Then
            Call AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", 64, "Erro de Verificação!")
        End If
    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        Call GravaAuditoria(1, Me.Name, 14, "")
        If Banco.LocalizarProximo Then
            Call AtualTela()
        Else
            MsgBox("Fim de Arquivo.", 64, "Atenção!")
            cmd_anterior.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        Call GravaAuditoria(1, Me.Name, 15, "")
        If Banco.LocalizarUltimo Then
            Call AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", 64, "Erro de Verificação!")
        End If
    End Sub

    Private Sub AtivaBotoes()
        cmd_novo.Enabled = True
        cmd_excluir.Enabled = True
        cmd_alterar.Enabled = True
        cmd_sair.Enabled = True
        Me.dgDados.Enabled = True
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
        frm_move.Visible = True
        txt_codigo.Enabled = True
    End Sub
    Private Sub DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_excluir.Enabled = False
        cmd_sair.Enabled = False
        Me.dgDados.Enabled = False
        frm_move.Visible = False
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
    End Sub

    Private Sub cadastro_banco_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagCadastro = 1
    End Sub
    Private Sub cadastro_banco_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Finaliza clears gFormAberto when the form closes.
        Call Finaliza()
    End Sub
    Private Sub txt_codigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Enter
        txt_codigo.SelectionStart = 0
        txt_codigo.SelectionLength = Len(txt_codigo.Text)
    End Sub

    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves focus to the name and is swallowed. Any KeyAscii still 0 after ValidaInteiro
        ' marks the key as handled so it is not typed.
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txt_nome.Focus()
        End If
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
        ' When inserting, a code that already exists sends focus back so the user can change it
        ' before saving.
        If lOpcao = 1 And txt_codigo.Text <> "" Then
            If Banco.LocalizarCodigo(CShort(Val(txt_codigo.Text))) Then
                MsgBox("Já existe Banco cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", 64, "Duplicidade de Registro!")
                txt_codigo.Focus()
            End If
        End If
    End Sub


    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter in the name field moves focus to OK instead of being typed.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave

        If lOpcao = 1 And txt_nome.Text <> "" Then
            If Banco.LocalizarNome(txt_nome.Text) Then
                ' Duplicate names are allowed: No (7) returns focus to the name, and Yes keeps the
                ' name.
                If MsgBox("Existe outro Banco cadastrado com o mesmo nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", 292, "Duplicidade de Registro!") = 7 Then
                    txt_nome.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        If lOpcao = 0 Then
            ' Column 0 is Codigo because the grid query selects Codigo first.
            lCodigo = CShort(dgDados.Item(dgDados.CurrentRowIndex, 0))
            If Banco.LocalizarCodigo(lCodigo) Then
                Call AtualTela()
            End If
        End If
    End Sub

    Private Sub cadastro_banco_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
