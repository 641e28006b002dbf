' A Windows Forms screen for keeping a simple table of code and name records. It lists the rows in
' a grid, steps through records, and adds, edits and deletes them through the object held in
' TabelaCadastro. InicializaVariaveis is Overridable and chooses the table object and the names
' used in the text, so a derived form can point this screen at another table; Load calls it before
' building the grid. lOpcao holds the mode (0 browsing, 1 adding, 2 editing), and lCodigo keeps
' the current record's code so that OK, Cancel and the grid can return to it.
Imports System.Drawing.Color
Partial Public Class BaseCadastro
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' lFlagCadastro is set to 1 by Deactivate, and Load then only clears it instead of resetting
	''' the buttons; lOpcao is the mode that the Leave, grid and OK handlers test.
	''' </summary>
	Dim lFlagCadastro, lOpcao As Short
	''' <summary>
	''' Code of the record last put on screen by AtualTela, a successful insert or a grid click;
	''' Cancel, OK and Alterar all locate the record through it.
	''' </summary>
	Dim lCodigo As Short

    Dim lSQl As String
    ''' <summary>
    ''' Declared with no type, so it is an Object and every member call on it is late-bound; it must
    ''' expose LocalizarUltimo, MontaDS, Codigo, Nome, Incluir, Alterar, Excluir and the other
    ''' Localizar members.
    ''' </summary>
    Public TabelaCadastro

	''' <summary>
	''' lNomeEntidade is both the table name in the grid query and the grid style's MappingName; the
	''' other two fields only build message text, with lLetra appended to words such as "d" and
	''' "cadastrad".
	''' </summary>
	Public lNomeEntidade As String
	Public lNomeEntidadeUsuario As String
	Public lLetra As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' KeyDown is wired here rather than with Handles; the handler passes each key to
        ' TeclaFuncao together with the OK and Sair buttons.
        AddHandler MyBase.KeyDown, AddressOf BaseCadastro_KeyDown
    End Sub

    Sub BaseCadastro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.Arrow
        sgp_variaveis_globais.CentraForm(Me)
        ' Order matters: the grid query and MappingName need lNomeEntidade and TabelaCadastro,
        ' which InicializaVariaveis sets first.
        InicializaVariaveis()
        AtualizaDataGrid()
        If lFlagCadastro = 0 Then
            DesativaBotoes()
            ' Inclui a codição de tabela vazia
            If TabelaCadastro.LocalizarUltimo Then
                AtualTela()
                AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
            btnNovo.Focus()
        Else
            lFlagCadastro = 0
        End If

    End Sub
    Sub BaseCadastro_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagCadastro = 1
    End Sub
    Sub BaseCadastro_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
    ''' <summary>
    ''' Browsing state: OK and Cancel are hidden and the navigation group is shown again.
    ''' </summary>
    Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        dtgDados.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        txtCodigo.Enabled = True
        grpbMove.Visible = True
        txtCodigo.Enabled = True
    End Sub
    ''' <summary>
    ''' The table style is rebuilt on every call, and TableStyles is cleared first so styles don't
    ''' pile up; the style only applies because its MappingName matches the DataTable name taken
    ''' from the DataSet.
    ''' </summary>
    Sub AtualizaDataGrid()

        Dim dgStyle As New DataGridTableStyle
        dgStyle.MappingName = lNomeEntidade
        Dim tbcCod As New DataGridTextBoxColumn
        tbcCod.MappingName = "Codigo"
        tbcCod.HeaderText = "Código"
        tbcCod.Width = 50
        dgStyle.GridColumnStyles.Add(tbcCod)
        Dim tbcNome As New DataGridTextBoxColumn
        tbcNome.MappingName = "Nome"
        tbcNome.HeaderText = "Nome"
        tbcNome.Width = 200
        dgStyle.GridColumnStyles.Add(tbcNome)
        dtgDados.TableStyles.Clear()
        dtgDados.TableStyles.Add(dgStyle)
        ' Rows are sorted by Nome, so grid order can differ from the Codigo order used by the
        ' navigation buttons.
        dtgDados.DataSource = TabelaCadastro.MontaDS("SELECT Codigo, Nome FROM " & lNomeEntidade & " Order By Nome").Tables(lNomeEntidade).DefaultView
    End Sub
    ''' <summary>
    ''' Copies the text boxes into TabelaCadastro. Codigo is set only when adding, because an edit
    ''' keeps the key and passes lCodigo to Alterar. If CShort fails on text that isn't numeric or
    ''' exceeds 32767, the Catch shows the error and Nome is left unset.
    ''' </summary>
    Sub AtualTabe()
        Try

            If lOpcao = 1 Then
                TabelaCadastro.Codigo = CShort(txtCodigo.Text)
            End If

            TabelaCadastro.Nome = "" & txtNome.Text

        Catch
            MessageBox.Show(Err.Description, "Erro AtualTabe:", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the current record onto the screen and stores its code in lCodigo; the data group is
    ''' locked until Novo or Alterar opens it.
    ''' </summary>
    Sub AtualTela()

        lCodigo = TabelaCadastro.Codigo

        txtCodigo.Text = FormatNumber(TabelaCadastro.Codigo, 0)
        txtNome.Text = TabelaCadastro.Nome
        grpbDados.Enabled = False
    End Sub
    Sub DesativaBotoes()
        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        dtgDados.Enabled = False
        grpbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False
    End Sub
    Sub Finaliza()
        sgp_variaveis_globais.gFormAberto = False
    End Sub
    ''' <summary>
    ''' Default setup for the Grupo table; an override must set TabelaCadastro and all three name
    ''' fields, since Load, the grid and the messages read them.
    ''' </summary>
    Overridable Sub InicializaVariaveis()

        Me.Text = "Cadastro Base"
        TabelaCadastro = New CadastroDLL.cGrupo
        lNomeEntidade = "Grupo"
        lNomeEntidadeUsuario = "Grupo"
        lLetra = "o"

    End Sub
    ''' <summary>
    ''' Proposes the next code as the last record's code plus one, or 1 for an empty table. For
    ''' example, a last code of 17 gives "18". LocalizarUltimo moves the current record, and Cancel
    ''' returns through lCodigo.
    ''' </summary>
    Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        txtCodigo.Text = 0
        If TabelaCadastro.LocalizarUltimo Then
            txtCodigo.Text = TabelaCadastro.Codigo
        End If
        txtCodigo.Text = FormatNumber(Val(txtCodigo.Text) + 1, 0)
    End Sub
    Sub LimpaTela()

        txtCodigo.Text = ""
        txtNome.Text = ""

    End Sub

    ''' <summary>
    ''' Returns -1 (True in VB) when both fields are filled and 0 otherwise; btnOk_Click only tests
    ''' for 0. Val of an empty code gives 0, so a blank code fails the first test.
    ''' </summary>
    Function ValidaCampos() As Short

        ValidaCampos = 0

        Try

            If Val(txtCodigo.Text) <= 0 Then
                MessageBox.Show("Informe o código d" & lLetra & " " & lNomeEntidadeUsuario & ".", _
                                "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
                Exit Function
            ElseIf txtNome.Text = "" Then
                MessageBox.Show("Informe a descrição d" & lLetra & " " & lNomeEntidadeUsuario & ".", _
                          "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtNome.Focus()
                Exit Function
            Else
                ValidaCampos = -1
            End If

        Catch
            MessageBox.Show(Err.Description, "Erro: ValidaCampos", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    ''' <summary>
    ''' The code box is disabled, so the key cannot change during an edit; Alterar later receives
    ''' lCodigo from the last record shown.
    ''' </summary>
    Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click

        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grpbDados.Enabled = True
        txtCodigo.Enabled = False
        txtNome.Focus()

    End Sub

    Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        If TabelaCadastro.LocalizarAnterior Then
            AtualTela()
        Else
            MessageBox.Show("Início de Arquivo.", _
                          "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns to the record held in lCodigo. If it can't be found, for example in an empty table
    ''' after a cancelled insert, only Novo and Sair stay enabled.
    ''' </summary>
    Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        LimpaTela()
        lOpcao = 0
        If TabelaCadastro.LocalizarCodigo(lCodigo) Then
            AtualTela()
            AtivaBotoes()
            btnAlterar.Focus()
        Else
            DesativaBotoes()
            btnNovo.Enabled = True
            btnSair.Enabled = True
            btnNovo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only a positive code can be deleted, and No is the default button. A False from Excluir is
    ''' reported as an integrity error; afterwards the screen jumps to the last record, or to the
    ''' empty-table state.
    ''' </summary>
    Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        If Val(txtCodigo.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Try
                    If TabelaCadastro.Excluir(CShort(txtCodigo.Text)) Then

                        LimpaTela()

                        If TabelaCadastro.LocalizarUltimo Then
                            AtualTela()
                            AtualizaDataGrid()
                        Else
                            DesativaBotoes()
                            AtualizaDataGrid()
                            btnNovo.Enabled = True
                            btnSair.Enabled = True
                            btnNovo.Focus()
                        End If

                    Else
                        MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch
                    MessageBox.Show(Err.Description, "Erro: btnOk_Click", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If

    End Sub

    Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        LimpaTela()
        Inclui()
        grpbDados.Enabled = True
        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' The Finally block always relocates lCodigo, refreshes the screen and grid and resets lOpcao,
    ''' even after a failed save. A failed insert therefore leaves lCodigo at the previous record
    ''' and shows it again.
    ''' </summary>
    Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        If ValidaCampos() = 0 Then Exit Sub
        Try
            AtivaBotoes()
            If lOpcao = 1 Then
                AtualTabe()
                If TabelaCadastro.Incluir() Then
                    ' Setting lCodigo only on success makes Finally show the newly added record.
                    lCodigo = CShort(txtCodigo.Text)
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            ElseIf lOpcao = 2 Then
                AtualTabe()
                If Not TabelaCadastro.Alterar(lCodigo) Then
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch
            MessageBox.Show(Err.Description, "Erro: btnOk_Click", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If TabelaCadastro.LocalizarCodigo(lCodigo) Then
                AtualTela()
                AtualizaDataGrid()
            Else
                MessageBox.Show("Não foi possível localizar o registro atual!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            lOpcao = 0
            btnNovo.Focus()
        End Try
    End Sub

    Sub btnprimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        If TabelaCadastro.LocalizarPrimeiro Then
            AtualTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub


    Sub btnproximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        If TabelaCadastro.LocalizarProximo Then
            AtualTela()
        Else
            MessageBox.Show("Fim de Arquivo.", _
                           "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    Sub btnsair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
    Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        If TabelaCadastro.LocalizarUltimo Then
            AtualTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
        txtCodigo.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves to the name box and is swallowed. After ValidaInteiro, a KeyAscii of 0 marks the
    ''' key as handled so it isn't typed.
    ''' </summary>
    Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNome.Focus()
        End If
        sgp_variaveis_globais.ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
        If lOpcao = 1 And Not txtCodigo.Text = "" Then
            ' The Short.MaxValue check runs first, and AndAlso skips the lookup, so CShort never
            ' overflows on a long code; the check happens only while adding.
            If Val(txtCodigo.Text) <= Short.MaxValue AndAlso TabelaCadastro.LocalizarCodigo(CShort(txtCodigo.Text)) Then
                MessageBox.Show("Já existe " & lNomeEntidadeUsuario & " cadastrad" & lLetra & " com este código." & vbLf & vbLf & "Mude o código informado.", _
                              "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Focus goes back to the code box so the user must change a duplicate code before
                ' moving on.
                txtCodigo.Focus()
            End If
        End If
    End Sub

    Sub txtNome_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.Enter
        txtNome.SelectAll()
    End Sub

    Sub txtNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        ' A duplicate name only warns: answering Yes keeps the name, and No returns focus to the
        ' box.
        If lOpcao = 1 And Not txtNome.Text = "" Then
            If TabelaCadastro.LocalizarNome(txtNome.Text) Then
                If MessageBox.Show("Existe outr" & lLetra & " " & lNomeEntidadeUsuario & " cadastrad" & lLetra & " com o mesmo nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", _
                                 "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    txtNome.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only while browsing, so selecting a row cannot change lCodigo during an insert or edit.
    ''' Column 0 is Codigo because the style adds that column first.
    ''' </summary>
    Sub dtgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.CurrentCellChanged
        If lOpcao = 0 Then
            lCodigo = Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0))

            If TabelaCadastro.LocalizarCodigo(lCodigo) Then
                AtualTela()
            End If
        End If
    End Sub

    Private Sub BaseCadastro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
