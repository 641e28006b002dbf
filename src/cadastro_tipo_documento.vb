' Provides a Windows Forms screen for browsing, adding, editing and deleting document-type
' records, each a code and a name, through a CadastroDLL.cTipoDocumento object that holds the
' current record and does the database work. The navigation buttons and the grid move that
' object's current record, and AtualTela copies it into the text boxes. The field lOpcao holds the
' mode (0 browsing, 1 inserting, 2 editing). It gates grid selection and the duplicate checks made
' on leaving the fields, and cmd_ok_Click reads it to choose between Incluir and Alterar.
' AtivaBotoes and DesativaBotoes switch the controls between browsing and editing states, and
' lCodigo remembers which record to return to after a save or cancel.
Option Strict Off
Option Explicit On 
Imports visual_basic = Microsoft.VisualBasic
Imports visual_basic_compatibility = Microsoft.VisualBasic.Compatibility
Imports for_impress = Microsoft.StdFormat
Friend Class cadastro_tipo_documento
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' lOpcao is the mode code described above, lCodigo is the code of the record last shown or
	''' saved, and lFlagCadastro is set to 1 when the form is deactivated.
	''' </summary>
	Dim lFlagCadastro, lOpcao, lCodigo As Short
	Dim lSQl As String
	''' <summary>
	''' One record object is shared by every handler, so each Localizar call also changes which
	''' record AtualTela will display; Finaliza releases it.
	''' </summary>
	Dim TipoDocumento As New CadastroDLL.cTipoDocumento

	Public Sub New()
		MyBase.New()
		InitializeComponent()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow() ' Seta cursor padrão ..

        CentraForm(Me) ' Centraliza Form na tela

        AtualizaMSFlexGrid()

        ' Starts with every button off, then shows the last record with browsing buttons if one
        ' exists; with an empty table only New and Exit are enabled.
        If lFlagCadastro = 0 Then 'Se esta chamando o formulario
            DesativaBotoes()
            If TipoDocumento.LocalizarUltimo Then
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

        ' Routes the form's KeyDown events to TeclaFuncao along with the OK and Exit buttons.
        AddHandler MyBase.KeyDown, AddressOf cadastro_tipo_documento_KeyDown
	End Sub

	Private Sub AtualizaMSFlexGrid()
		' The dataset returned by MontaDS must contain a table named Tipo_Documentos, or the
		' DataMember binding fails; this is rerun after saves and deletes to refresh the grid.
		dgDados.DataSource = TipoDocumento.MontaDS("SELECT Codigo, Nome FROM Tipo_Documentos ORDER BY Nome")
        dgDados.DataMember = "Tipo_Documentos"
	End Sub

	''' <summary>
	''' Also updates lCodigo, so Cancel and Save return to whatever record was last displayed, and
	''' locks the data frame so browsing cannot edit fields.
	''' </summary>
	Private Sub AtualTela()
		lCodigo = TipoDocumento.Codigo
		txt_codigo.Text = CStr(TipoDocumento.Codigo)
		txt_nome.Text = TipoDocumento.Nome
		frm_dados.Enabled = False

	End Sub

	Private Sub Finaliza()
        TipoDocumento = Nothing
        gFormAberto = False ' Marca variavel para forms abertas ..
	End Sub


	''' <summary>
	''' Suggests the next code as the last record's code plus one, formatted to two digits: a last
	''' code of 7 gives "08", an empty table gives "01", and 99 gives "100".
	''' </summary>
	Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        cmd_novo.Enabled = False
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        txt_codigo.Text = CStr(0)
        If TipoDocumento.LocalizarUltimo Then
            txt_codigo.Text = CStr(TipoDocumento.Codigo)
        End If
        txt_codigo.Text = visual_basic_compatibility.VB6.Format(Val(txt_codigo.Text) + 1, "00")

	End Sub

    ''' <summary>
    ''' The code box is disabled because Alterar takes the record key from it; only the name is
    ''' editable.
    ''' </summary>
    Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click
		lOpcao = 2
		DesativaBotoes()
		cmd_alterar.Visible = True
		cmd_alterar.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True
		frm_dados.Enabled = True
		txt_codigo.Enabled = False
		txt_nome.Focus()
	End Sub

	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click
		If TipoDocumento.LocalizarAnterior Then
			AtualTela()
        Else
            MsgBox("Início de Arquivo.", MsgBoxStyle.OKOnly + 64, "Atenção!")
            cmd_proximo.Focus()
		End If
	End Sub

	''' <summary>
	''' Reloads lCodigo, which insert mode leaves untouched, so cancelling a new record returns to
	''' the one shown before; if it no longer exists the form falls back to the empty-table state.
	''' </summary>
	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click
		LimpaTela()
		lOpcao = 0
		If TipoDocumento.LocalizarCodigo(lCodigo) Then
			AtualTela()
			AtivaBotoes()
			cmd_alterar.Focus()
		Else
			DesativaBotoes()
			frm_dados.Enabled = False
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

    ''' <summary>
    ''' Deletes only with a positive code and a Yes answer (No is the default button); afterwards
    ''' the last record is shown, or the empty-table state if none remain.
    ''' </summary>
    Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click
        If Val(txt_codigo.Text) > 0 Then
            If MsgBox("Deseja excluir este registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Atenção!") = MsgBoxResult.Yes Then
                If TipoDocumento.Excluir(CShort(txt_codigo.Text)) Then

                    LimpaTela()
                    If TipoDocumento.LocalizarUltimo Then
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
                    MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.OKOnly + 64, "Erro de Verificação!")
                End If
            End If
        End If

    End Sub

    Private Sub cmd_novo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_novo.Click
		LimpaTela()
		Inclui()
		frm_dados.Enabled = True
		txt_nome.Focus()
    End Sub

    Private Sub cmd_ok_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ok.Click
        ' Any runtime error, such as CShort failing on a code of "40000" or "12abc", shows its
        ' message and leaves the form in editing mode.
        On Error GoTo TrataErro

        If ValidaCampos() <> 0 Then
            ' Buttons return to browsing state only after a successful save, so a failed save can
            ' be retried or cancelled.
            If lOpcao = 1 Then ' Incluir
                TipoDocumento.Codigo = CShort("" & txt_codigo.Text)
                TipoDocumento.Nome = "" & txt_nome.Text


                If TipoDocumento.Incluir Then
                    ' lCodigo is set to the new code so the LocalizarCodigo call below positions
                    ' on the record just inserted; in edit mode it already holds the edited
                    ' record's code.
                    lCodigo = CShort(Val(txt_codigo.Text))
                Else
                    MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.OKOnly + 16, "Erro de Verificação!")
                    Exit Sub
                End If

            ElseIf lOpcao = 2 Then ' Alterar
                TipoDocumento.Nome = "" & txt_nome.Text
                If Not TipoDocumento.Alterar(CShort(txt_codigo.Text)) Then
                    MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.OKOnly + 16, "Erro de Verificação!")
                    Exit Sub
                End If

            End If
            AtivaBotoes()
            ' If the lookup fails, the buttons are already back in browsing state but the fields
            ' keep the typed values.
            If TipoDocumento.LocalizarCodigo(lCodigo) Then ' Posiciona no registro atualizado
                AtualTela()
                AtualizaMSFlexGrid()

            End If
            lOpcao = 0
            cmd_novo.Focus()
        End If

        Exit Sub

TrataErro:

        MsgBox(ErrorToString)

    End Sub

    ''' <summary>
    ''' Returns -1 only when the code is positive and the name non-empty; otherwise it warns,
    ''' focuses the field and returns the default 0. Val stops at the first non-digit, so "12abc"
    ''' passes as 12 and then fails in cmd_ok_Click's CShort, while "abc" gives 0 and is rejected
    ''' here.
    ''' </summary>
    Public Function ValidaCampos() As Short

        If Val(txt_codigo.Text) <= 0 Then
            MsgBox("Informe o código do Tipo de Documento.", MsgBoxStyle.OKOnly + 64, "Atenção!")
            txt_codigo.Focus()
        ElseIf txt_nome.Text <= "" Then
            MsgBox("Informe o nome do Tipo de Documento.", MsgBoxStyle.OKOnly + 64, "Atenção!")
            txt_nome.Focus()

        Else
            ValidaCampos = -1
        End If

    End Function

    Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click
        If TipoDocumento.LocalizarPrimeiro Then
            AtualTela()
            cmd_proximo.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.OKOnly + 64, "Erro de Verificação!")
        End If
    End Sub

    Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click
        If TipoDocumento.LocalizarProximo Then
            AtualTela()
        Else
            MsgBox("Fim de Arquivo.", MsgBoxStyle.OKOnly + 64, "Atenção!")
            cmd_anterior.Focus()
        End If
    End Sub

    Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click
        If TipoDocumento.LocalizarUltimo Then
            AtualTela()
            cmd_anterior.Focus()
        Else
            MsgBox("Não há registro.", MsgBoxStyle.OKOnly + 64, "Erro de Verificação!")
        End If
    End Sub


    ''' <summary>
    ''' Browsing state: record buttons and grid enabled, OK and Cancel hidden, navigation frame
    ''' shown.
    ''' </summary>
    Private Sub AtivaBotoes()

        cmd_novo.Enabled = True
        cmd_excluir.Enabled = True
        cmd_alterar.Enabled = True
        cmd_sair.Enabled = True
        dgDados.Enabled = True

        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
        frm_move.Visible = True 'Mostra quadro de movimentar
        txt_codigo.Enabled = True


    End Sub

    ''' <summary>
    ''' Editing or empty state: everything but the fields disabled or hidden; callers then show OK
    ''' and Cancel, or re-enable New and Exit.
    ''' </summary>
    Private Sub DesativaBotoes()

        cmd_novo.Enabled = False
        cmd_alterar.Enabled = False
        cmd_excluir.Enabled = False
        cmd_sair.Enabled = False
        dgDados.Enabled = False
        frm_move.Visible = False 'Esconde quadro de movimentar
        cmd_ok.Visible = False
        cmd_cancelar.Visible = False
    End Sub

    Private Sub cadastro_tipo_documento_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagCadastro = 1
    End Sub

    Private Sub cadastro_tipo_documento_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    Private Sub txt_codigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Enter
        ' Selecting the whole code on entry lets typing replace it rather than append to it.
        txt_codigo.SelectionStart = 0
        txt_codigo.SelectionLength = Len(txt_codigo.Text)
    End Sub

    Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves to the name box instead of being typed.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txt_nome.Focus()
        End If

        Call ValidaInteiro(KeyAscii)
        ' A KeyAscii of 0 after ValidaInteiro marks the key as handled so it is not inserted.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave
        ' Only in insert mode, a code that already exists is reported and focus is sent back, but
        ' the save is not blocked here.
        If lOpcao = 1 And txt_codigo.Text <> "" Then
            If TipoDocumento.LocalizarCodigo(CShort(Val(txt_codigo.Text))) Then
                MsgBox("Já existe Tipo de Documento cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", MsgBoxStyle.OKOnly + 64, "Duplicidade de Registro!")
                txt_codigo.Focus()
            Else

            End If

        Else

        End If

    End Sub

    Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves focus to OK, and the key is swallowed so no character is added to the name.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cmd_ok.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave
        ' Duplicate names are allowed in insert mode; answering No, the default, only returns
        ' focus to the name box.
        If lOpcao = 1 And txt_nome.Text <> "" Then
            If TipoDocumento.LocalizarNome(txt_nome.Text) Then
                If MsgBox("Existe outro Tipo de Documento cadastrado com o mesmo nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Duplicidade de Registro!") = MsgBoxResult.No Then
                    txt_nome.Focus()
                End If
            End If
        Else

        End If
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        ' Grid selection is ignored while inserting or editing so it cannot replace the record
        ' being typed; column 0 is Codigo from the SELECT in AtualizaMSFlexGrid.
        If lOpcao = 0 Then
            lCodigo = CShort(dgDados.Item(dgDados.CurrentRowIndex, 0))
            If TipoDocumento.LocalizarCodigo(lCodigo) Then
                AtualTela()
            End If
        End If
    End Sub

    Private Sub cadastro_tipo_documento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
