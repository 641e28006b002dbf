' Provides a form that edits which programs appear in a chosen user's menu. A combo box and a code
' text box select the user, whose code is kept in lUsuario. The left tree lists that user's Menu
' rows and the right tree lists every Programa row, each grouped under five fixed category nodes.
' Double-clicking or pressing Enter on a program leaf leads through MarcaPrograma to IncluiMenu,
' and on a menu leaf through MarcaMenu to ExcluiMenu. Each successful change rebuilds the menu
' tree from the database. The two-letter codes must match the category captions in the same order
' everywhere they are mapped.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class cadastro_menu
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Code of the user whose menu is being edited. Every query and insert or delete in this form
	''' uses it, and the user handlers and PosicionaUsuario overwrite it.
	''' </summary>
	Dim lUsuario As Short         'Usuario
	''' <summary>
	''' Two-letter category code taken from the selected node's parent, and the name taken from the
	''' selected leaf, both filled by MarcaMenu or MarcaPrograma before the include or exclude call.
	''' </summary>
	Dim lTipo As String           'Tipo de Menu
	Dim lMenu As String           'Menu
	Dim lSQl As String            'Comando SQL

    Private MMenu As New CadastroDLL.cMenu
    Private Programa As New CadastroDLL.cPrograma
    Private Usuario As New CadastroDLL.cUsuario

    ''' <summary>
    ''' Shared by both tree-filling routines and recreated on every call, so only one query may be
    ''' open through them at a time.
    ''' </summary>
    Dim conn As OleDb.OleDbConnection
    Dim drTabela As OleDb.OleDbDataReader
    Dim cmd As OleDb.OleDbCommand


    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Call InitializeComponent()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        ' The combo is bound before PosicionaUsuario runs because that routine sets SelectedValue,
        ' which needs the bound Codigo column. Both trees are filled after lUsuario holds the
        ' current user.
        CentraForm(Me)

        lUsuario = gUsuario

        ' ***
        ' *** Inicializa Usuário
        ' ***


        cboUsuario.DataSource = Usuario.MontaDS("SELECT Codigo, Nome " & _
                                                "FROM Usuario " & _
                                                "WHERE Situacao = 'A' " & _
                                                "ORDER BY Nome").Tables("Usuario").DefaultView
        cboUsuario.DisplayMember = "Nome"
        cboUsuario.ValueMember = "Codigo"
        PosicionaUsuario()
        PreencheTreeViewMenu()
        PreencheTreeViewPrograma()

        TreeViewPrograma.Focus()
    End Sub
    Private Sub PreencheTreeViewMenu()

        TreeViewMenu.BeginUpdate()
        TreeViewMenu.Nodes.Clear()
        ' The order of these root nodes fixes the indices 0 to 4 that the calls below pass, so
        ' adding or reordering a category means changing both lists.
        TreeViewMenu.Nodes.Add(New TreeNode("Cadastros"))
        TreeViewMenu.Nodes.Add(New TreeNode("Consultas"))
        TreeViewMenu.Nodes.Add(New TreeNode("Gráficos"))
        TreeViewMenu.Nodes.Add(New TreeNode("Movimentação"))
        TreeViewMenu.Nodes.Add(New TreeNode("Relatórios"))

        PreencheTreeViewMenu2(0, "CA")
        PreencheTreeViewMenu2(1, "CO")
        PreencheTreeViewMenu2(2, "GR")
        PreencheTreeViewMenu2(3, "MO")
        PreencheTreeViewMenu2(4, "RE")
        TreeViewMenu.EndUpdate()
        ' Only the menu tree is expanded. The program tree stays collapsed until the user opens a
        ' category.
        TreeViewMenu.ExpandAll()
    End Sub

    Private Sub PreencheTreeViewPrograma()

        ' Same five roots and codes as the menu tree, so MarcaPrograma can map a parent caption
        ' back to the code used in the Programa query.
        TreeViewPrograma.BeginUpdate()
        TreeViewPrograma.Nodes.Clear()
        TreeViewPrograma.Nodes.Add(New TreeNode("Cadastros"))
        TreeViewPrograma.Nodes.Add(New TreeNode("Consultas"))
        TreeViewPrograma.Nodes.Add(New TreeNode("Gráficos"))
        TreeViewPrograma.Nodes.Add(New TreeNode("Movimentação"))
        TreeViewPrograma.Nodes.Add(New TreeNode("Relatórios"))

        PreencheTreeViewPrograma2(0, "CA")
        PreencheTreeViewPrograma2(1, "CO")
        PreencheTreeViewPrograma2(2, "GR")
        PreencheTreeViewPrograma2(3, "MO")
        PreencheTreeViewPrograma2(4, "RE")
        TreeViewPrograma.EndUpdate()
    End Sub
    ''' <summary>
    ''' Adds one child node per Menu row of the current user whose Tipo equals pTipoPrograma, under
    ''' the root at pIndex, sorted by name.
    ''' </summary>
    Private Sub PreencheTreeViewMenu2(ByVal pIndex As Integer, ByVal pTipoPrograma As String)
        ' -----------------------------------------------------------------------------------------------
        '                               PROCESSAMENTO DE DADOS
        ' -----------------------------------------------------------------------------------------------

        lSQl = ""
        lSQl = lSQl & "   SELECT Menu"
        lSQl = lSQl & "     FROM Menu"
        lSQl = lSQl & "    WHERE Usuario = " & lUsuario
        ' Chr(39) is the single quote, so the clause reads Tipo = 'CA' for the first category.
        lSQl = lSQl & "      AND Tipo = " & Chr(39) & pTipoPrograma & Chr(39)
        lSQl = lSQl & " ORDER BY Menu"
        Try

            conn = New OleDb.OleDbConnection(gConnectionString)
            cmd = New OleDb.OleDbCommand(lSQl, conn)

            conn.Open()

            drTabela = cmd.ExecuteReader()

            While drTabela.Read()
                ' Trimmed so that padded column values still match the text later used to look up
                ' or delete the row. A null value makes CStr throw, which ends the loop in the
                ' Catch.
                TreeViewMenu.Nodes.Item(pIndex).Nodes.Add(New TreeNode(Trim(CStr(drTabela.Item("Menu")))))
            End While

        Catch
            MessageBox.Show(Err.Description, "Erro: PreencheTreeViewMenu2", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On error the category keeps whatever children were already added, and the Finally
            ' block still closes the reader and connection.
            Exit Sub
        Finally
            ' ------------------------------------
            ' Deixa de usar o DataReader e o Connection
            ' ------------------------------------
            If Not drTabela Is Nothing Then drTabela.Close()
            If Not conn Is Nothing Then conn.Close()
            If Not cmd Is Nothing Then cmd.Dispose()
            If Not conn Is Nothing Then conn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lists every registered program of one category, with no filter by user, so programs already
    ''' in the menu also appear here.
    ''' </summary>
    Private Sub PreencheTreeViewPrograma2(ByVal pIndex As Integer, ByVal pTipoPrograma As String)
        ' -----------------------------------------------------------------------------------------------
        '                               PROCESSAMENTO DE DADOS
        ' -----------------------------------------------------------------------------------------------

        lSQl = ""
        lSQl = lSQl & "   SELECT [Nome para Menu]"
        lSQl = lSQl & "     FROM Programa"
        lSQl = lSQl & "    WHERE Tipo = " & Chr(39) & pTipoPrograma & Chr(39)
        lSQl = lSQl & " ORDER BY [Nome para Menu]"
        Try

            conn = New OleDb.OleDbConnection(gConnectionString)
            cmd = New OleDb.OleDbCommand(lSQl, conn)

            conn.Open()

            drTabela = cmd.ExecuteReader()

            While drTabela.Read()
                TreeViewPrograma.Nodes.Item(pIndex).Nodes.Add(New TreeNode(Trim(CStr(drTabela.Item("Nome para Menu")))))
            End While

        Catch
            MessageBox.Show(Err.Description, "Erro: PreencheTreeViewMenu2", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' ------------------------------------
            ' Deixa de usar o DataReader e o Connection
            ' ------------------------------------
            If Not drTabela Is Nothing Then drTabela.Close()
            If Not conn Is Nothing Then conn.Close()
            If Not cmd Is Nothing Then cmd.Dispose()
            If Not conn Is Nothing Then conn.Dispose()
        End Try
    End Sub
    Private Sub ExcluiMenu(ByRef x_nome_tipo As String, ByRef x_nome_menu As String)
        ' -----------------------------------------------------------------------------------------------
        '                               PROCESSAMENTO DE DADOS
        ' -----------------------------------------------------------------------------------------------
        If MMenu.ExisteProgramaUsuario(lUsuario, x_nome_tipo, x_nome_menu) Then
            ' DefaultButton2 makes No the default, so pressing Enter on the dialog does not
            ' delete.
            If MsgBox("A opção """ & x_nome_menu & """" & "," & Chr(10) & "será excluída do menu." & Chr(10) & Chr(10) & "Confirma?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Inclusão de Registro!") = MsgBoxResult.Yes Then
                If MMenu.Excluir(lUsuario, x_nome_tipo, x_nome_menu) = True Then
                    ' Only a successful delete triggers a rebuild of the menu tree. A failed one
                    ' leaves the tree unchanged.
                    PreencheTreeViewMenu()
                Else
                    MsgBox("Registro não foi excluído!", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Integridade")
                End If
            End If
        Else
            MsgBox("Registro inexistente.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Integridade!")
            TreeViewPrograma.Focus()
        End If
    End Sub

	Private Sub Finaliza()

        ' Runs from the Closed handler and clears the global flag.
        gFormAberto = False
    End Sub

	Private Sub IncluiMenu(ByRef x_nome_tipo As String, ByRef x_nome_menu As String)
        ' -----------------------------------------------------------------------------------------------
        '                               PROCESSAMENTO DE DADOS
        ' -----------------------------------------------------------------------------------------------
        ' ------------------------------------
        ' Processamento dos Dados
        ' ------------------------------------
        If Programa.LocalizarTipoNome(x_nome_tipo, x_nome_menu) Then
            ' Refuses duplicates: a program already linked to this user is reported and not
            ' inserted.
            If MMenu.ExisteProgramaUsuario(lUsuario, x_nome_tipo, x_nome_menu) Then
                MsgBox("Programa já está relacionado no menu.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Registro já Existente!")
                TreeViewPrograma.Focus()
            Else
                If MsgBox("O programa """ & x_nome_menu & """" & "," & Chr(10) & "será incluído no menu." & Chr(10) & Chr(10) & "Confirma?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Inclusão de Registro!") = MsgBoxResult.Yes Then
                    ' ------------------------------------
                    ' Inicialização da Operação
                    ' ------------------------------------
                    MMenu.Usuario = lUsuario
                    MMenu.Tipo = Programa.Tipo
                    MMenu.Menu = Programa.NomeparaMenu
                    MMenu.Disco = Programa.NomenoDisco
                    MMenu.Interno = Programa.NomeInterno

                    If MMenu.Incluir() Then
                        PreencheTreeViewMenu()
                    Else
                        MsgBox("Não foi possível incluir este registro!", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Integridade")
                    End If
                End If
            End If
        Else
            MsgBox("Programa não cadastrado.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Erro de Integridade!")
            TreeViewPrograma.Focus()
        End If
    End Sub

	''' <summary>
	''' Called from the constructor. It reloads lUsuario from the global code, shows it in the text
	''' box and selects the matching user in the combo, or clears the selection when that code is
	''' not found.
	''' </summary>
	Private Sub PosicionaUsuario()
        ' -------------------------------------------------------------
        '     Localiza e posiciona um determinado Usuario pelo CodUsuario
        '     carregado na variavel global
        ' -------------------------------------------------------------
        lUsuario = gUsuario
        txt_codigo_usuario.Text = CStr(lUsuario)

        If Usuario.LocalizarCodigo(lUsuario) Then
            cboUsuario.SelectedValue = lUsuario
        Else
            MsgBox("Usuário não cadastrado.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            cboUsuario.SelectedIndex = -1
        End If

    End Sub

	''' <summary>
	''' Selects the whole text on entry so that typing replaces the current code.
	''' </summary>
	Private Sub txt_codigo_usuario_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo_usuario.Enter
        txt_codigo_usuario.SelectionStart = 0
        txt_codigo_usuario.SelectionLength = Len(txt_codigo_usuario.Text)
    End Sub

	Private Sub txt_codigo_usuario_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo_usuario.KeyPress
        ' Enter is turned into 0 and moves focus on to the program tree, which fires the Leave
        ' handler below. ValidaInteiro is given every key, and any key left at 0 is swallowed.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            TreeViewPrograma.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

	Private Sub txt_codigo_usuario_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt_codigo_usuario.Leave
        ' Val of an empty or non-numeric text is 0, so those cases skip the lookup and move focus
        ' to the combo instead.
        If Val(txt_codigo_usuario.Text) > 0 Then
            If Usuario.LocalizarCodigo(CShort(Val(txt_codigo_usuario.Text))) Then
                ' An inactive user is rejected. Control falls through to clear the combo and
                ' return focus to the text box, the same as for an unknown code.
                If Usuario.Situacao = "I" Then
                    MsgBox("O usuário " & Usuario.Nome & ", está inativo.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Usuário não aceito!")
                Else
                    cboUsuario.SelectedValue = Usuario.Codigo
                    lUsuario = Usuario.Codigo
                    ' Reuses the combo's Leave logic to sync the text box and reload the menu tree
                    ' for the new user. Exit Sub skips the clearing below.
                    Call cboUsuario_Leave(cboUsuario, New System.EventArgs())
                    Exit Sub
                End If
            Else
                MsgBox("Usuário não cadastrado.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Atenção!")
            End If
            cboUsuario.SelectedIndex = -1
            txt_codigo_usuario.Focus()
        Else
            cboUsuario.Focus()
        End If
    End Sub

	Private Sub cadastro_menu_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
		Call Finaliza()
	End Sub

	Private Sub cboUsuario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUsuario.KeyPress
		' Only Enter is consumed, moving focus to the menu tree. Other keys reach the combo
		' unchanged.
		Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
		If KeyAscii = 13 Then
			KeyAscii = 0
			TreeViewMenu.Focus()
		End If
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

	Private Sub cboUsuario_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUsuario.Leave
		If cboUsuario.SelectedIndex <> -1 Then
            ' For example, a selected value of 12 shows as "12" in the text box and sets lUsuario
            ' to 12.
            txt_codigo_usuario.Text = VB6.Format(Val(cboUsuario.SelectedValue), "##")
            lUsuario = CShort(Val(cboUsuario.SelectedValue))
            TreeViewMenu.Focus()
        Else
            ' With no selection lUsuario keeps its previous value, so the rebuild below still
            ' shows the last user's menu.
            txt_codigo_usuario.Text = ""
        End If
        PreencheTreeViewMenu()
    End Sub

	Private Sub TreeViewMenu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewMenu.DoubleClick

        ' A root node's FullPath equals its own text, while a leaf's is its parent caption, a
        ' backslash and its text. Only leaves therefore act.
        If TreeViewMenu.SelectedNode.FullPath <> TreeViewMenu.SelectedNode.Text Then
            MarcaMenu()
        End If
    End Sub

	Private Sub TreeViewMenu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TreeViewMenu.KeyPress
		Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter on a leaf of the menu tree offers to remove it. Here e.Handled is set only
			' inside the Enter branch.
			If TreeViewMenu.SelectedNode.FullPath <> TreeViewMenu.SelectedNode.Text Then
                MarcaMenu()
            End If
            If KeyAscii = 0 Then
                e.Handled = True
            End If
        End If
	End Sub

	Private Sub TreeViewPrograma_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewPrograma.DoubleClick
        ' Same leaf-only test as in the menu tree, so double-clicking a category node does
        ' nothing.
        If TreeViewPrograma.SelectedNode.FullPath <> TreeViewPrograma.SelectedNode.Text Then
            MarcaPrograma()
        End If
    End Sub

	Private Sub TreeViewPrograma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TreeViewPrograma.KeyPress
		Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
		If KeyAscii = 13 Then
			KeyAscii = 0
            If TreeViewPrograma.SelectedNode.FullPath <> TreeViewPrograma.SelectedNode.Text Then
                MarcaPrograma()
            End If
        End If
        If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Turns the selected menu leaf into a name and category code and passes both to ExcluiMenu.
	''' </summary>
	Private Sub MarcaMenu()
        ' -----------------------------------------------------------------------------------------------
        '                               PROCESSAMENTO DE DADOS
        ' -----------------------------------------------------------------------------------------------

        lMenu = TreeViewMenu.SelectedNode.Text
        lTipo = TreeViewMenu.SelectedNode.Parent.Text
        ' Maps each root caption back to the code used in PreencheTreeViewMenu. A caption outside
        ' the five would be passed through unchanged.
        If lTipo = "Cadastros" Then
            lTipo = "CA"
        ElseIf lTipo = "Consultas" Then
            lTipo = "CO"
        ElseIf lTipo = "Gráficos" Then
            lTipo = "GR"
        ElseIf lTipo = "Movimentação" Then
            lTipo = "MO"
        ElseIf lTipo = "Relatórios" Then
            lTipo = "RE"
        End If
        Call ExcluiMenu(lTipo, lMenu)

    End Sub

	''' <summary>
	''' Does the same as MarcaMenu for the program tree but calls IncluiMenu, so the selected
	''' program is offered for adding to the current user's menu.
	''' </summary>
	Private Sub MarcaPrograma()
        ' -----------------------------------------------------------------------------------------------
        '                               PROCESSAMENTO DE DADOS
        ' -----------------------------------------------------------------------------------------------

        lMenu = TreeViewPrograma.SelectedNode.Text
        lTipo = TreeViewPrograma.SelectedNode.Parent.Text
        If lTipo = "Cadastros" Then
            lTipo = "CA"
        ElseIf lTipo = "Consultas" Then
            lTipo = "CO"
        ElseIf lTipo = "Gráficos" Then
            lTipo = "GR"
        ElseIf lTipo = "Movimentação" Then
            lTipo = "MO"
        ElseIf lTipo = "Relatórios" Then
            lTipo = "RE"
        End If
        Call IncluiMenu(lTipo, lMenu)

    End Sub

End Class
