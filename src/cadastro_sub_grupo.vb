' Maintains sub-group records, each a code and a name, on a form backed by a single cSubGrupo
' object that does the lookups, navigation, inserts, updates and deletes and supplies the grid's
' data set. Navigation buttons and grid clicks call one of its Localizar methods and then
' AtualTela, which copies the current record into the text boxes. New and Alter put the form into
' edit mode by setting lOpcao to 1 or 2 and swapping the navigation controls for Ok and Cancel. Ok
' validates the fields, saves, and then returns to the record held in lCodigo. lOpcao switches the
' duplicate checks and grid selection on or off, while lCodigo marks the record to come back to
' after saving or cancelling.
Option Strict Off
Option Explicit On

Imports CadastroDLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class cadastro_sub_grupo
    Inherits System.Windows.Forms.Form

    'Variaveis de Classe
    Dim lOpcao As Short
    ''' <summary>
    ''' lOpcao above is 0 while browsing, 1 while inserting and 2 while altering. lCodigo holds the
    ''' code of the record last shown or saved, and Cancel and Ok reposition on it.
    ''' </summary>
    Dim lCodigo As Short
    Dim lSQl As String
    ''' <summary>
    ''' AtualTela reads this object's current Codigo and Nome, and each Localizar call moves that
    ''' current record. Ok writes Codigo and Nome into it right before Incluir or Alterar.
    ''' </summary>
    Dim SubGrupo As New cSubGrupo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' No Handles clause is used for KeyDown, so the form's key presses are wired here and
        ' passed to TeclaFuncao with the Ok and Sair buttons.
        AddHandler MyBase.KeyDown, AddressOf cadastro_sub_grupo_KeyDown
    End Sub

#Region "Eventos do Form"

    'Finaliza tela apos ser fechada
    Private Sub cadastro_sub_grupo_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Clears the global gFormAberto flag when the form closes.
        Finaliza()

    End Sub

    'Rotina de incialização da tela
    Private Sub cadastro_sub_grupo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Muda o cursor para indicar que algo esta acontecendo
        Cursor.Current = Cursors.Arrow

        'Centraliza o form na área disponível 
        CentraForm(Me)

        'Atualiza DataGrid do Form
        AtualizaDataGrid()

        'Inicializa Botões de Comando do Programa
        DesativaBotoes()

        'Mostra o ultimo registro no formulario
        If SubGrupo.LocalizarUltimo Then
            ' When a record exists, the last one is shown and browse mode is enabled.
            AtualTela()
            AtivaBotoes()
        Else
            ' With an empty table only New and Exit are usable, so Alter and Delete cannot act on
            ' a blank screen.
            btnNovo.Enabled = True
            btnSair.Enabled = True
        End If

        btnNovo.Focus()

    End Sub

#End Region

#Region "Rotinas do Form"

    ''' <summary>
    ''' Sets up browse mode: edit, delete, grid and navigation are available and Ok/Cancel are
    ''' hidden. The data group stays as AtualTela left it.
    ''' </summary>
    Private Sub AtivaBotoes()
        'Ativa botões do Programa Operação - Normal

        btnNovo.Enabled = True
        btnExcluir.Enabled = True
        btnAlterar.Enabled = True
        btnSair.Enabled = True
        dgDados.Enabled = True

        btnOk.Visible = False
        btnCancelar.Visible = False
        grpbMove.Visible = True
        txtCodigo.Enabled = True

    End Sub

    ''' <summary>
    ''' Rebuilds the grid style and reloads the data on every call. Clearing TableStyles first keeps
    ''' repeated calls from adding duplicate styles.
    ''' </summary>
    Private Sub AtualizaDataGrid()
        'Atualizar DataGrid com DataSourse (DS)
        Dim Tabela As New DataGridTableStyle
        Dim ColunaID As New DataGridTextBoxColumn
        Dim ColunaNome As New DataGridTextBoxColumn

        'Cria Tabela de Estilo de datagrid
        With Tabela
            ' The style applies only because this name matches the DataMember set below.
            .MappingName = "Sub_Grupo"

            'Cria Coluna ID
            With ColunaID
                .MappingName = "Codigo"
                .HeaderText = "Código."
                .Width = 50
                .Alignment = HorizontalAlignment.Right
            End With
            'Adiciona a Coluna na tela
            Tabela.GridColumnStyles.Add(ColunaID)

            'Cria Coluna Nome
            With ColunaNome
                .MappingName = "Nome"
                .HeaderText = "Nome do Sub-Grupo"
                .Width = 290
            End With
            'Adiciona a Coluna na tela
            Tabela.GridColumnStyles.Add(ColunaNome)

        End With

        'Atualiza dataGrid com as informações da tabela
        With dgDados
            .TableStyles.Clear()
            .TableStyles.Add(Tabela)
            ' Rows come back ordered by name, and column 0 is Codigo, which
            ' dgDados_CurrentCellChanged reads.
            .DataSource = SubGrupo.MontaDS("SELECT Codigo, Nome FROM Sub_Grupo ORDER BY Nome")
            .DataMember = "Sub_Grupo"
        End With

    End Sub

    ''' <summary>
    ''' Besides filling the fields, remembers the shown code in lCodigo and locks the data group so
    ''' browsing cannot edit it.
    ''' </summary>
    Private Sub AtualTela()
        lCodigo = SubGrupo.Codigo
        txtCodigo.Text = CStr(SubGrupo.Codigo)
        txtNome.Text = SubGrupo.Nome
        grpbDados.Enabled = False
    End Sub

    ''' <summary>
    ''' Baseline for edit mode: everything is disabled or hidden, and each caller re-enables only
    ''' what it needs.
    ''' </summary>
    Private Sub DesativaBotoes()
        'Desativa botões do Programa Operação - Selecao
        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        dgDados.Enabled = False
        grpbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False

    End Sub

    Private Sub Finaliza()
        'Libera variáveis da tela
        gFormAberto = False
    End Sub

    'Rotina de Inclusão do Registro
    Private Sub Inclui()
        'Define Inclusão
        lOpcao = 1

        'Desabilita botões e ativa apenas botões de confirmação
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        'Limpa tela e mostra novo codigo
        txtCodigo.Text = CStr(0)
        ' Suggests the next code from the record LocalizarUltimo finds. If that record's code is
        ' 7, the field becomes "08". With no records it stays 0 and becomes "01". A last code of
        ' 123 gives "124", because "00" only pads to two digits.
        If SubGrupo.LocalizarUltimo() Then txtCodigo.Text = CStr(SubGrupo.Codigo)
        txtCodigo.Text = VB6.Format(Val(txtCodigo.Text) + 1, "00")

    End Sub

    Private Sub LimpaTela()
        txtCodigo.Text = ""
        txtNome.Text = ""
    End Sub

    'Função validação dos campos
    Public Function ValidaCampos() As Short
        ' Returns -1 when the fields are valid and 0 otherwise, which is the value btnOk_Click
        ' tests for.
        ValidaCampos = 0

        ' Non-numeric text gives Val a result of 0, so it is rejected the same as an empty code.
        If Val(txtCodigo.Text) <= 0 Then
            MessageBox.Show("Informe o código do SubGrupo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        ElseIf txtNome.Text <= "" Then
            MessageBox.Show("Informe o nome do SubGrupo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNome.Focus()
        Else
            ValidaCampos = -1
        End If

    End Function

#End Region

#Region "Eventos de Comandos do Form"
    'Botão Alterar
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        ' lOpcao 2 makes Ok call Alterar, which updates by the code in txtCodigo.
        lOpcao = 2

        DesativaBotoes()

        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grpbDados.Enabled = True

        ' The code field is locked because it identifies the record being altered.
        txtCodigo.Enabled = False
        txtNome.Focus()


    End Sub

    'Botão < (Registro Anterior)
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        ' At the first record focus moves to Next, the only direction left.
        If SubGrupo.LocalizarAnterior() Then
            AtualTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If

    End Sub

    'Botão Cancelar
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        'Limpa nome e codigo
        LimpaTela()

        'Define operação terminada
        lOpcao = 0

        ' Returns to the record shown before editing. If it cannot be found, such as after
        ' cancelling a first insert into an empty table, only New and Exit are left enabled.
        If SubGrupo.LocalizarCodigo(lCodigo) Then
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

    'Botão Deletar registro
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        ' A zero or empty code means no record is shown, so nothing happens.
        If (Val(txtCodigo.Text) > 0) Then
            ' Button2 makes No the default answer to the confirmation.
            If (MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes) Then
                If SubGrupo.Excluir(txtCodigo.Text) Then
                    LimpaTela()
                    ' After the delete the screen moves to the last record. The grid is refreshed
                    ' in both branches.
                    If SubGrupo.LocalizarUltimo() Then
                        AtualTela()
                        AtualizaDataGrid()
                    Else
                        AtualizaDataGrid()
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If

    End Sub

    'Botão Novo
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        ' The fields are cleared before Inclui fills in the suggested code.
        LimpaTela()
        Inclui()
        grpbDados.Enabled = True
        txtNome.Focus()

    End Sub

    'Botão ok
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        ' When validation fails, the form stays in insert or alter mode with its fields intact.
        If ValidaCampos() = 0 Then Exit Sub

        Try
            ' Browse mode is restored before saving, so the buttons are back to normal whether the
            ' save succeeds or fails.
            AtivaBotoes()

            'Se Incluindo registro
            If lOpcao = 1 Then
                ' Option Strict Off lets the code text convert implicitly on assignment.
                SubGrupo.Codigo = txtCodigo.Text
                SubGrupo.Nome = txtNome.Text

                If SubGrupo.Incluir = True Then
                    ' lCodigo moves to the new code only when the insert succeeds. On failure the
                    ' form goes back to the record shown before New.
                    lCodigo = Val(txtCodigo.Text)
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                'Se alterando o registro
            ElseIf lOpcao = 2 Then
                SubGrupo.Nome = txtNome.Text

                ' lCodigo already holds this record's code from AtualTela, so no update is needed
                ' after an alter.
                If SubGrupo.Alterar(txtCodigo.Text) = False Then
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' Reached only without an exception. After an exception, the Catch block resets lOpcao
            ' so the Finally block still repositions.
            lOpcao = 0

        Catch ex As Exception ' Handle any type of exception with this code.
            lOpcao = 0
            MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally ' Handler always gets called.
            If lOpcao = 0 Then
                ' Repositions on lCodigo and refreshes the grid so a saved insert or alter appears
                ' in both.
                If SubGrupo.LocalizarCodigo(lCodigo) = True Then
                    AtualTela()
                    AtualizaDataGrid()
                Else
                    ' When the record cannot be found, the fields are cleared and a warning is
                    ' shown.
                    LimpaTela()
                    MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                btnNovo.Focus()
            End If
        End Try


    End Sub

    'Botão <<
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        ' An empty table gives a message instead of a move.
        If SubGrupo.LocalizarPrimeiro() Then
            AtualTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    'Botão >
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        ' At the last record focus moves to Previous, the only direction left.
        If SubGrupo.LocalizarProximo() Then
            AtualTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    'Sai da tela
    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    'Botão >>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        ' Same as First, but goes to the end and focuses Previous.
        If SubGrupo.LocalizarUltimo() Then
            AtualTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region

#Region "Evento dos Controls do Form"

    Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
        txtCodigo.SelectAll()
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        ' Enter (13) is swallowed and moves focus to the name field.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNome.Focus()
        End If

        ' ValidaInteiro gets the key code. Any key left at 0 afterwards is marked handled so the
        ' text box ignores it.
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
        'Ao sair do campo Codigo, verifica se está duplicado
        If lOpcao = 1 And txtCodigo.Text <> "" Then
            ' Checked only during insert. The lookup moves SubGrupo's current record, but Ok
            ' writes Codigo and Nome back into it before Incluir.
            If SubGrupo.LocalizarCodigo(Val(txtCodigo.Text)) = True Then
                MessageBox.Show("Já existe sub-grupo cadastrado com este código." & Chr(10) & Chr(10) & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
            Else
                'ok
            End If
        Else
            'ok
        End If
    End Sub

    Private Sub txtNome_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.Enter
        txtNome.SelectAll()
    End Sub

    Private Sub txtNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter jumps to Ok, so a record can be typed and confirmed from the keyboard. Other keys
        ' pass through.
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        'Ao sair do campo Nome, verifica se está duplicado
        If lOpcao = 1 And txtNome.Text <> "" Then
            ' A duplicate name is allowed when the user answers Yes. No only returns focus to the
            ' name field.
            If SubGrupo.LocalizarNome(txtNome.Text) Then
                If MessageBox.Show("Existe outro sub-grupo cadastrado com o mesmo nome." & Chr(10) & Chr(10) & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then txtNome.Focus()
            End If
        End If
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        ' Grid selection changes the shown record only while browsing. Edit modes also disable the
        ' grid.
        If lOpcao = 0 Then
            ' Column 0 holds Codigo, and it is converted implicitly to Short.
            lCodigo = dgDados.Item(dgDados.CurrentRowIndex, 0)
            If SubGrupo.LocalizarCodigo(lCodigo) Then
                AtualTela()
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Handler wired in the constructor for form-level function keys.
    ''' </summary>
    Private Sub cadastro_sub_grupo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
