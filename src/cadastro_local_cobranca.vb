' Maintains the records of the Local_Cobrancas table, each a code and a name, through one
' CadastroDLL.cLocalCobranca object whose current record fills the screen. The user can browse
' with first, previous, next and last buttons or the grid, and can insert, edit or delete. lOpcao
' holds the mode (0 browse, 1 insert, 2 edit) and lCodigo holds the code of the last record shown.
' Novo and Alterar switch to the entry layout with DesativaBotoes. OK validates, saves through the
' record object, reloads lCodigo and refreshes the grid. Cancel reloads lCodigo.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class cadastro_local_cobranca
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set to 1 when the form deactivates; the constructor runs its browse setup only while this is
	''' 0, and otherwise resets it.
	''' </summary>
	Private lFlagCadastro As Short
	''' <summary>
	''' Read by the Leave handlers and the grid handler, so the duplicate checks run only in insert
	''' mode and grid clicks load records only in browse mode.
	''' </summary>
	Private lOpcao As Short
	''' <summary>
	''' The record that Cancel and OK return to after an entry.
	''' </summary>
	Private lCodigo As Short
	Dim lSQl As String
	''' <summary>
	''' Navigation calls move this object's current record, and AtualTela reads its Codigo and Nome,
	''' so each Localizar call must come before AtualTela.
	''' </summary>
	Dim LocalCobranca As New CadastroDLL.cLocalCobranca

	Public Sub New()
		MyBase.New()

		InitializeComponent()

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

		CentraForm(Me)

		AtualizaMSFlexGrid()

		' At startup every button is disabled, then the last record is shown if one exists;
		' otherwise only Novo and Sair are enabled.
		If lFlagCadastro = 0 Then
			DesativaBotoes()
			If LocalCobranca.LocalizarUltimo Then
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

		AddHandler MyBase.KeyDown, AddressOf cadastro_local_cobranca_KeyDown
	End Sub

	Private Sub AtualizaMSFlexGrid()

		' The DataMember must match the table name in the data set returned by MontaDS. The grid
		' handler reads column 0 as the code, so Codigo must stay the first column selected.
		dgDados.DataSource = LocalCobranca.MontaDS("SELECT Codigo, Nome FROM Local_Cobrancas ORDER BY Nome")
		dgDados.DataMember = "Local_Cobrancas"

	End Sub

	Private Sub AtualTela()

		' Because lCodigo is captured here, every record shown by navigation or the grid becomes
		' the one Cancel and OK return to.
		lCodigo = LocalCobranca.Codigo
		txt_codigo.Text = LocalCobranca.Codigo
		txt_nome.Text = LocalCobranca.Nome

		' Browse mode keeps the fields read-only; Novo and Alterar enable the frame again.
		frm_dados.Enabled = False

	End Sub

	Private Sub Finaliza()
        gFormAberto = False
	End Sub

	''' <summary>
	''' Proposes the last code plus one, formatted with at least two digits: a last code of 7 gives
	''' "08", and 123 gives "124". With an empty table the box stays 0, which gives "01".
	''' </summary>
	Private Sub Inclui()

		lOpcao = 1

		DesativaBotoes()

		cmd_novo.Enabled = False
		cmd_ok.Visible = True
		cmd_cancelar.Visible = True

		txt_codigo.Text = CStr(0)
		If LocalCobranca.LocalizarUltimo Then
			txt_codigo.Text = CStr(LocalCobranca.Codigo)
		End If

		txt_codigo.Text = VB6.Format(Val(txt_codigo.Text) + 1, "00")

	End Sub

	Private Sub cmd_alterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_alterar.Click

		lOpcao = 2

		DesativaBotoes()

		' Alterar stays visible but disabled, so it marks the mode. The code box is locked because
		' the code is the key that Alterar updates.
		cmd_alterar.Visible = True
		cmd_alterar.Enabled = False

		cmd_ok.Visible = True
		cmd_cancelar.Visible = True

		frm_dados.Enabled = True

		txt_codigo.Enabled = False

		txt_nome.Focus()

	End Sub

	Private Sub cmd_anterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_anterior.Click

		If LocalCobranca.LocalizarAnterior Then
			AtualTela()
		Else
			MsgBox("Início de Arquivo.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
			cmd_proximo.Focus()
		End If

	End Sub

	Private Sub cmd_cancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_cancelar.Click

		LimpaTela()

		lOpcao = 0

		' If lCodigo no longer finds a record, the form falls back to the empty-table layout with
		' only Novo and Sair enabled.
		If LocalCobranca.LocalizarCodigo(lCodigo) Then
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

		txt_codigo.Text = ""
		txt_nome.Text = ""

	End Sub

	Private Sub cmd_excluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_excluir.Click

		' Deleting needs a positive code. Afterwards the last record is shown, or the empty-table
		' layout if no records remain.
		If Val(txt_codigo.Text) > 0 Then
			If MsgBox("Deseja excluir este registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Atenção!") = MsgBoxResult.Yes Then
                If LocalCobranca.Excluir(CShort(txt_codigo.Text)) = True Then
                    LimpaTela()
                    If LocalCobranca.LocalizarUltimo Then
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
                    MsgBox("Não foi possivel excluir este registro!", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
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

		' Any runtime error below shows its message and returns to entry mode, and lOpcao keeps its value.
		On Error GoTo trata_erro

		' ValidaCampos returns True as -1 in a Short, so success is tested as non-zero.
		If ValidaCampos <> 0 Then

            ' The browse layout is restored before saving; the error handler below switches back
            ' to the entry layout if the save raises an error.
            AtivaBotoes()

            If lOpcao = 1 Then

                LocalCobranca.Codigo = "" & txt_codigo.Text
                LocalCobranca.Nome = "" & txt_nome.Text

                ' Only a successful insert moves lCodigo to the new code; after a failed insert
                ' the previous record is reloaded below.
                If LocalCobranca.Incluir Then
                    lCodigo = Val(txt_codigo.Text)
                Else
                    MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
                End If

            ElseIf lOpcao = 2 Then

                LocalCobranca.Nome = "" & txt_nome.Text

                If LocalCobranca.Alterar(CShort(txt_codigo.Text)) = False Then
                    MsgBox("Não foi possível alterar este registro!", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Verificação!")
                End If

            End If

            ' Reloading shows the stored values and refreshes the grid. The refresh happens while
            ' lOpcao is still non-zero, so any CurrentCellChanged raised by the rebinding is
            ' ignored.
            If LocalCobranca.LocalizarCodigo(lCodigo) Then
                AtualTela()
                AtualizaMSFlexGrid()
            End If

            lOpcao = 0

            cmd_novo.Focus()

        End If

        Exit Sub

trata_erro:

        MsgBox(ErrorToString)

        ' Returns to the entry layout so the user can correct the fields and press OK again; in
        ' edit mode the code box is locked again.
        DesativaBotoes()
        cmd_ok.Visible = True
        cmd_cancelar.Visible = True
        If lOpcao = 2 Then
            txt_codigo.Enabled = False
        End If

    End Sub

	Function ValidaCampos() As Short

		ValidaCampos = FALSE

		' Val returns 0 for non-numeric text, so "abc" is rejected the same way as an empty or
		' zero code.
		If Val(txt_codigo.Text) <= 0 Then
			MsgBox("Informe o código do local de cobranças.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
			txt_codigo.Focus()
		ElseIf txt_nome.Text = "" Then
			MsgBox("Informe o nome do local de cobranças.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
			txt_nome.Focus()
		Else
			ValidaCampos = True
		End If

	End Function

	Private Sub cmd_primeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_primeiro.Click

		If LocalCobranca.LocalizarPrimeiro Then
			AtualTela()
			cmd_proximo.Focus()
		Else
			MsgBox("Não há registro.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
		End If

	End Sub

	Private Sub cmd_proximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_proximo.Click

		If LocalCobranca.LocalizarProximo Then
			AtualTela()
		Else
			MsgBox("Fim de Arquivo.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Atenção!")
			cmd_anterior.Focus()
		End If

	End Sub

	Private Sub cmd_sair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_sair.Click
        Close()
	End Sub

	Private Sub cmd_ultimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_ultimo.Click

		If LocalCobranca.LocalizarUltimo Then
			AtualTela()
			cmd_anterior.Focus()
		Else
			MsgBox("Não há registro.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Erro de Verificação!")
		End If

	End Sub

	Private Sub AtivaBotoes()

		cmd_novo.Enabled = True
		cmd_excluir.Enabled = True
		cmd_alterar.Enabled = True
		cmd_sair.Enabled = True

		dgDados.Enabled = True

		cmd_ok.Visible = False
		cmd_cancelar.Visible = False

		' The navigation frame is visible only in the browse layout.
		frm_move.Visible = True

		txt_codigo.Enabled = True

	End Sub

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

	Private Sub cadastro_local_cobranca_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate

		lFlagCadastro = 1

	End Sub

	Private Sub cadastro_local_cobranca_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

		Finaliza()

	End Sub

	Private Sub txt_codigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Enter

		txt_codigo.SelectionStart = 0
		txt_codigo.SelectionLength = Len(txt_codigo.Text)

	End Sub

	Private Sub txt_codigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress

        ' Enter moves focus to the name box and is zeroed. After ValidaInteiro, any key code left
        ' at 0 is marked handled and discarded.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		If KeyAscii = 13 Then

			KeyAscii = 0

			txt_nome.Focus()

		End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If

	End Sub

	Private Sub txt_codigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo.Leave

		' A duplicate code only gives a warning and returns focus; it does not stop OK. The lookup
		' moves the record object, but lCodigo is unchanged, so Cancel still returns to the
		' earlier record.
		If lOpcao = 1 And txt_codigo.Text <> "" Then
			If LocalCobranca.LocalizarCodigo(Val(txt_codigo.Text)) Then
				MsgBox("Já existe local de cobrança cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "Duplicidade de Registro!")
				txt_codigo.Focus()
			End If
		End If

	End Sub

	Private Sub txt_nome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_nome.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		If KeyAscii = 13 Then

			KeyAscii = 0

			cmd_ok.Focus()

		End If

		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If

	End Sub

	Private Sub txt_nome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_nome.Leave

		' A duplicate name is a soft warning: No returns focus to the name, and Yes keeps the
		' typed value.
		If lOpcao = 1 And txt_nome.Text <> "" Then
			If LocalCobranca.LocalizarNome(txt_nome.Text) Then
                If MsgBox("Existe outro local de cobrança cadastrado com o mesmo nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Duplicidade de Registro!") = MsgBoxResult.No Then
                    txt_nome.Focus()
                End If
            End If
		End If

    End Sub

	Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged

		' Only in browse mode does a grid selection load a record, reading the code from column 0
		' of the current row.
		If lOpcao = 0 Then
            lCodigo = dgDados.Item(dgDados.CurrentRowIndex, 0)
            If LocalCobranca.LocalizarCodigo(lCodigo) Then
				AtualTela()
			End If
		End If

	End Sub

    Private Sub cadastro_local_cobranca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Key presses anywhere on the form go to TeclaFuncao together with the OK and Sair
        ' buttons.
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub
End Class
