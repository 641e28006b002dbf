' Runs a Windows form that maintains groups with their CFOP, ICMS, COFINS and PIS codes and rates,
' backed by one CadastroDLL.cGrupo object whose current record every handler reads or moves. The
' form switches between browsing and editing. While browsing, the navigation buttons and the grid
' pick a record, and AtualizaTela copies it into read-only fields. Editing starts from btnNovo or
' btnAlterar, and lOpcao records whether it is an insert or a change. Saving goes through
' ValidaCampos, AtualizaTabela and Grupo.Incluir or Grupo.Alterar, then reloads the saved record
' and the grid; cancelling restores the record whose code is kept in lCodigo. Enter in each text
' box moves focus to the next field in screen order, ending at btnOk.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class cadastro_grupo
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds 0 while browsing; btnCancelar and btnOk set it back to 0, and the grid handler and
    ''' both Leave duplicate checks act only on its current value.
    ''' </summary>
    Dim lOpcao As Short 'Opção: 1=Inclusão, 2=Alteração
    ''' <summary>
    ''' Code of the record last shown or saved. AtualizaTela sets it, and Cancel and the Finally
    ''' block of btnOk reload this record, so it must keep the pre-edit code while an insert or
    ''' change is pending.
    ''' </summary>
    Dim lCodigo As Short 'Grava o código para a localizacão de registros
    Dim lSQL As String
    ''' <summary>
    ''' Single data object shared by every handler. Each Localizar call moves its current record and
    ''' returns whether one was found; AtualizaTela reads its properties and AtualizaTabela writes
    ''' them.
    ''' </summary>
    Dim Grupo As New CadastroDLL.cGrupo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The KeyDown handler is attached here rather than through Handles; every form key event
        ' reaches it.
        AddHandler MyBase.KeyDown, AddressOf cadastro_grupo_KeyDown
    End Sub

    Private Sub cadastro_grupo_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        ' Clears the global open-form flag when the form closes.
        Finaliza()
    End Sub

    Private Sub cadastro_grupo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.Arrow
        CentraForm(Me)
        ' Carrega o Grid com informações
        AtualizaDataGrid()
        ' Everything is disabled first. Then either the last record is shown with the browse
        ' buttons, or, on an empty table, only Novo and Sair are enabled.
        DesativaBotoes()
        If Grupo.LocalizarUltimo() Then
            AtualizaTela()
            AtivaBotoes()
        Else
            ' SE o Arquivo está vazio
            btnNovo.Enabled = True
            btnSair.Enabled = True
        End If
        btnNovo.Focus()
    End Sub

    ''' <summary>
    ''' Puts the form in browse state: record buttons, grid and navigation group active, with Ok and
    ''' Cancel hidden. txtCodigo is re-enabled here because btnAlterar disables it.
    ''' </summary>
    Private Sub AtivaBotoes()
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
    ''' Rebuilds the grid style and reloads every group ordered by name. It runs at load and after
    ''' each save or delete, so the grid follows the table. The style MappingName must match the
    ''' DataMember table name, and each column MappingName must match a column of the query, or the
    ''' DataGrid ignores the style and shows default columns.
    ''' </summary>
    Private Sub AtualizaDataGrid()
        Dim TabStyle As New DataGridTableStyle
        Dim Column As DataGridTextBoxColumn

        TabStyle.MappingName = "Grupo"

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "Codigo" ' Cod. do Grupo
            .HeaderText = "Código."
            .Width = 50
            .Alignment = HorizontalAlignment.Right
        End With

        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "Nome" ' Nome do Grupo
            .HeaderText = "Nome"
            .Width = 200
            .Alignment = HorizontalAlignment.Left
        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "CFOP de Entrada" ' CFOP de Entrada
            .HeaderText = "CFOP Ent."
            .Width = 70
            .Alignment = HorizontalAlignment.Center
        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "CFOP de Saida" ' CFOP de Saida
            .HeaderText = "CFOP Saída"
            .Width = 80
            .Alignment = HorizontalAlignment.Center
        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "CST de Entrada" ' CST de Entrada
            .HeaderText = "CST ICMS Ent."
            .Width = 70
            .Alignment = HorizontalAlignment.Center
        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "CST de Saida" ' CST de Saida
            .HeaderText = "CST ICMS Saída"
            .Width = 80
            .Alignment = HorizontalAlignment.Center
        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "CST COFINS Entrada" ' CST da COFINS de Entrada
            .HeaderText = "CST COFINS Entrada"
            .Width = 80
            .Alignment = HorizontalAlignment.Center
        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "CST COFINS Saida" ' CST da COFINS de Saida
            .HeaderText = "CST COFINS Saída"
            .Width = 80
            .Alignment = HorizontalAlignment.Center
        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "Aliquota COFINS" ' Aliquota da COFINS
            .HeaderText = "Alíquota COFINS"
            .Width = 110
            ' Format "n" shows the rate as a number with group separators and the culture's
            ' default decimals, while the edit box shows four decimals.
            .Format = "n"
            .Alignment = HorizontalAlignment.Right

        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "CST PIS Entrada" ' CST do PIS de Entrada
            .HeaderText = "CST PIS Entrada"
            .Width = 80
            .Alignment = HorizontalAlignment.Center
        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "CST PIS Saida" ' CST do PIS de Saida
            .HeaderText = "CST PIS Saída"
            .Width = 80
            .Alignment = HorizontalAlignment.Center
        End With
        TabStyle.GridColumnStyles.Add(Column)

        Column = New DataGridTextBoxColumn
        With Column
            .MappingName = "Aliquota PIS" ' Aliquota do PIS
            .HeaderText = "Alíquota PIS"
            .Width = 110
            .Format = "n"
            .Alignment = HorizontalAlignment.Right

        End With
        TabStyle.GridColumnStyles.Add(Column)

        With dgDados
            ' Clearing first keeps repeated calls from adding a second style with the same mapping
            ' name, which the style collection rejects.
            .TableStyles.Clear()
            .TableStyles.Add(TabStyle)
            ' Names with spaces are bracketed. Codigo must stay the first column, because
            ' dgDados_CurrentCellChanged reads column 0 as the code.
            .DataSource = Grupo.MontaDS("SELECT Codigo, Nome, [CFOP de Entrada], [CFOP de Saida], [CST de Entrada], [CST de Saida], [CST COFINS Entrada], " & _
                                        "[CST COFINS Saida], [Aliquota COFINS], [CST PIS Entrada], [CST PIS Saida], [Aliquota PIS] " & _
                                        "FROM Grupo ORDER BY Nome")
            .DataMember = "Grupo"
        End With
    End Sub

    ''' <summary>
    ''' Copies the edit boxes into Grupo before Incluir or Alterar. Val reads the leading number of
    ''' the code text, so "08" becomes 8. The two rates pass through fValidaValor, and the other
    ''' fields are stored as the typed strings.
    ''' </summary>
    Private Sub AtualizaTabela()
        Grupo.Codigo() = VB.Val(txtCodigo.Text)
        Grupo.Nome() = txtNome.Text
        Grupo.CfopEntrada() = txtCfopEntrada.Text
        Grupo.CfopSaida() = txtCfopSaida.Text
        Grupo.CstEntrada() = txtCstIcmsEntrada.Text
        Grupo.CstSaida() = txtCstIcmsSaida.Text
        Grupo.CstCofinsEntrada() = txtCstCofinsEntrada.Text
        Grupo.CstCofinsSaida() = txtCstCofinsSaida.Text
        Grupo.AliquotaCofins() = fValidaValor(txtAliquotaCofins.Text)
        Grupo.CstPisEntrada() = txtCstPisEntrada.Text
        Grupo.CstPisSaida() = txtCstPisSaida.Text
        Grupo.AliquotaPis() = fValidaValor(txtAliquotaPis.Text)

    End Sub

    ''' <summary>
    ''' Shows Grupo's current record and remembers its code in lCodigo. Rates get four decimals to
    ''' match the Leave formatting, so 1.65 appears as 1.6500 with the culture's separators.
    ''' </summary>
    Private Sub AtualizaTela()
        lCodigo = Grupo.Codigo()
        txtCodigo.Text() = CStr(Grupo.Codigo())
        txtNome.Text() = Grupo.Nome
        txtCfopEntrada.Text() = Grupo.CfopEntrada
        txtCfopSaida.Text() = Grupo.CfopSaida
        txtCstIcmsEntrada.Text = Grupo.CstEntrada
        txtCstIcmsSaida.Text = Grupo.CstSaida
        txtCstCofinsEntrada.Text = Grupo.CstCofinsEntrada
        txtCstCofinsSaida.Text = Grupo.CstCofinsSaida
        txtAliquotaCofins.Text = FormatNumber(Grupo.AliquotaCofins, 4)
        txtCstPisEntrada.Text = Grupo.CstPisEntrada
        txtCstPisSaida.Text = Grupo.CstPisSaida
        txtAliquotaPis.Text = FormatNumber(Grupo.AliquotaPis, 4)

        ' Browsing keeps the fields read-only; btnNovo and btnAlterar are the only places that
        ' enable this group again.
        grpbDados.Enabled = False
    End Sub

    ''' <summary>
    ''' Hides the navigation group and Ok/Cancel and disables every record button and the grid;
    ''' callers then turn on only what their state needs.
    ''' </summary>
    Private Sub DesativaBotoes()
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
        gFormAberto = False 'Não tem mais nenhum form aberto
    End Sub

    ''' <summary>
    ''' Enters insert mode and proposes the next code as one more than the code of the record
    ''' LocalizarUltimo finds. With last code 7 the box shows 08, and with 123 it shows 124. On an
    ''' empty table the 0 set first stays, so the proposal is 01. Grupo's current record moves, but
    ''' lCodigo keeps the earlier code, so Cancel can return to it.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        txtCodigo.Text = 0
        If Grupo.LocalizarUltimo() Then
            txtCodigo.Text() = CStr(Grupo.Codigo())
        End If
        ' The "00" format only pads to at least two digits; longer codes are shown in full.
        txtCodigo.Text() = VB6.Format(VB.Val(txtCodigo.Text) + 1, "00")
    End Sub

    Private Sub LimpaTela()
        txtCodigo.Text = ""
        txtNome.Text = ""
        txtCfopEntrada.Text = ""
        txtCfopSaida.Text = ""
        txtCstIcmsEntrada.Text = ""
        txtCstIcmsSaida.Text = ""
        txtCstCofinsEntrada.Text = ""
        txtCstCofinsSaida.Text = ""
        txtAliquotaCofins.Text = ""
        txtCstPisEntrada.Text = ""
        txtCstPisSaida.Text = ""
        txtAliquotaPis.Text = ""

    End Sub

    ''' <summary>
    ''' Returns -1 (True) when every required field passes and 0 otherwise; btnOk uses it directly
    ''' as a condition. Checks run in screen order and stop at the first failure, which is reported
    ''' and focused. Lengths count after trimming: CFOP 4 characters, ICMS CST 3, COFINS and PIS CST
    ''' 2. The two rate boxes are not checked here.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = 0
        If VB.Val(txtCodigo.Text) <= 0 Then
            MessageBox.Show("Informe o código do grupo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        ElseIf txtNome.Text <= "" Then
            MessageBox.Show("Informe o nome do grupo.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNome.Focus()
        ElseIf Len(txtCfopEntrada.Text.Trim) <> 4 Then
            MessageBox.Show("Informe o CFOP de Entrada.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCfopEntrada.Focus()
        ElseIf Len(txtCfopSaida.Text.Trim) <> 4 Then
            MessageBox.Show("Informe o CFOP de Saída.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCfopSaida.Focus()
        ElseIf Len(txtCstIcmsEntrada.Text.Trim) <> 3 Then
            MessageBox.Show("Informe o CST do ICMS de Entrada.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCstIcmsEntrada.Focus()
        ElseIf Len(txtCstIcmsSaida.Text.Trim) <> 3 Then
            MessageBox.Show("Informe o CST do ICMS de Saída.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCstIcmsSaida.Focus()
        ElseIf Len(txtCstCofinsEntrada.Text.Trim) <> 2 Then
            MessageBox.Show("Informe o CST da COFINS de Entrada.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCstCofinsEntrada.Focus()
        ElseIf Len(txtCstCofinsSaida.Text.Trim) <> 2 Then
            MessageBox.Show("Informe o CST da COFINS de Saída.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCstCofinsSaida.Focus()
        ElseIf Len(txtCstPisEntrada.Text.Trim) <> 2 Then
            MessageBox.Show("Informe o CST do PIS de Entrada.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCstPisEntrada.Focus()
        ElseIf Len(txtCstPisSaida.Text.Trim) <> 2 Then
            MessageBox.Show("Informe o CST do PIS de Saída.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCstPisSaida.Focus()
        Else
            ValidaCampos = -1
        End If

    End Function

    ''' <summary>
    ''' Enters change mode for the record on screen. txtCodigo is disabled, so the key later passed
    ''' to Grupo.Alterar stays the shown code; the other fields open for editing.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible() = True
        btnAlterar.Enabled() = False
        btnOk.Visible() = True
        btnCancelar.Visible() = True
        grpbDados.Enabled() = True
        txtCodigo.Enabled() = False
        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' On a False result the screen keeps the current record and focus moves to Próximo.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        If Grupo.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Drops the pending edit and reloads the record that was on screen before it, by lCodigo. If
    ''' no record matches, the form falls back to the empty state with only Novo and Sair enabled.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click

        LimpaTela()
        ' Resetting before the reload puts the grid handler and the Leave checks back in browse
        ' mode.
        lOpcao = 0
        If Grupo.LocalizarCodigo(lCodigo) Then
            AtualizaTela()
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
    ''' Deletes the shown record after a Yes. Button2 makes No the default, so pressing Enter does
    ''' not delete. A blank or zero code skips everything.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        If VB.Val(txtCodigo.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", _
                                "Exclusão de Registro!", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
                ' Excluir receives the code as text. After a delete the last record is shown, and
                ' AtualizaTela moves lCodigo to it, so a later Cancel does not look for the
                ' deleted code.
                If Grupo.Excluir(txtCodigo.Text) Then
                    LimpaTela()
                    If Grupo.LocalizarUltimo() Then
                        AtualizaTela()
                        AtualizaDataGrid()
                    Else
                        'Se o Arquivo está vazio
                        AtualizaDataGrid()
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    ' A False result from Excluir leaves the screen and buttons as they were.
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the fields before Inclui fills in the proposed code, then opens the data group with
    ''' focus on the name.
    ''' </summary>
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        LimpaTela()
        Inclui()
        grpbDados.Enabled() = True
        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' Key code 3 is Ctrl+C in ASCII. On that key, after a confirmation that defaults to No,
    ''' zzMudaSequenciaCodigo is called on a new cProduto with gEmpresa. The key is swallowed
    ''' whether or not the user confirms.
    ''' </summary>
    Private Sub btnNovo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnNovo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        Dim produto As New CadastroDLL.cProduto

        If KeyAscii = 3 Then
            KeyAscii = 0

            If MessageBox.Show("Deseja realmente refazer o cadastro de produtos?", "Reestruturacao dos Codigos dos Produtos", _
             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

                produto.zzMudaSequenciaCodigo(gEmpresa)

            End If
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the pending insert or change once ValidaCampos passes; if a check fails, nothing
    ''' changes and the user stays in edit mode. AtivaBotoes runs before the save, so the form
    ''' returns to browse state even when Incluir or Alterar returns False.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        If ValidaCampos() Then
            Try
                AtivaBotoes()
                If lOpcao = 1 Then
                    ' Inclusão
                    AtualizaTabela()
                    If Grupo.Incluir() Then
                        ' lCodigo moves to the new code only on success; otherwise it keeps the
                        ' previous record, which the Finally block reloads.
                        lCodigo = VB.Val(txtCodigo.Text)
                    Else
                        MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                ElseIf lOpcao = 2 Then
                    ' Alteração
                    AtualizaTabela()
                    If Grupo.Alterar(txtCodigo.Text) Then
                        lCodigo = VB.Val(txtCodigo.Text)
                    Else
                        MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
                lOpcao = 0

            Catch ex As Exception
                ' Resetting lOpcao here lets the Finally block reload the screen after an
                ' exception.
                MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                lOpcao = 0
            Finally
                ' lOpcao is also reset in the Catch block, so this reload runs after an exception
                ' too. AtivaBotoes has already run, so the buttons are in browse state either way.
                If lOpcao = 0 Then
                    ' Reloading by lCodigo shows the saved record and refreshes the grid; if the
                    ' record is not found, the fields are cleared and the error text is shown.
                    If Grupo.LocalizarCodigo(lCodigo) Then
                        AtualizaTela()
                        AtualizaDataGrid()
                    Else
                        LimpaTela()
                        MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    ' Focus returns to Novo after every save attempt that reaches this point.
                    btnNovo.Focus()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the first record and moves focus toward Próximo; a False result is reported as no
    ''' record.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        If Grupo.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' At the end, focus moves to Anterior and the current record stays on screen.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        If Grupo.LocalizarProximo() Then
            AtualizaTela()
        Else
            MessageBox.Show("Fim de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnAnterior.Focus()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the last record and moves focus toward Anterior; a False result is reported as no
    ''' record.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        If Grupo.LocalizarUltimo() Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Selecting everything on entry lets the typed value replace the old one.
    ''' </summary>
    Private Sub txtAliquotaCofins_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAliquotaCofins.Enter
        txtAliquotaCofins.SelectAll()
    End Sub

    ''' <summary>
    ''' A period becomes a comma before ValidaValor sees it, and e.KeyChar is changed too, so either
    ''' key types a comma into the box.
    ''' </summary>
    Private Sub txtAliquotaCofins_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquotaCofins.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 46 Then
            KeyAscii = 44
            e.KeyChar = Chr(KeyAscii)
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            ' Enter moves on to the PIS entry CST, the next field in screen order.
            txtCstPisEntrada.Focus()
        End If

        ValidaValor(KeyAscii)

        ' A final KeyAscii of 0 marks the key handled and the box ignores it. Enter is zeroed
        ' above and moves focus to the next field.
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reformats with thermal grouping and four decimals on leaving. In a culture whose decimal
    ''' separator is a comma, a typed 7,6 becomes 7,6000.
    ''' </summary>
    Private Sub txtAliquotaCofins_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAliquotaCofins.Leave
        txtAliquotaCofins.Text() = VB6.Format(txtAliquotaCofins.Text, "####,##0.0000")
    End Sub

    Private Sub txtAliquotaPis_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAliquotaPis.Enter
        txtAliquotaPis.SelectAll()
    End Sub

    ''' <summary>
    ''' Same key handling as the COFINS rate; as the last field, Enter here jumps to btnOk.
    ''' </summary>
    Private Sub txtAliquotaPis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquotaPis.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 46 Then
            KeyAscii = 44
            e.KeyChar = Chr(KeyAscii)
        ElseIf KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If

        ValidaValor(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtAliquotaPis_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAliquotaPis.Leave
        ' Same four-decimal formatting as the COFINS rate.
        txtAliquotaPis.Text() = VB6.Format(txtAliquotaPis.Text, "####,##0.0000")
    End Sub

    Private Sub txtCodigo_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
        txtCodigo.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves to the name and is swallowed. Other keys go to ValidaInteiro, and the zero test
    ''' after it decides from KeyAscii whether the key is dropped.
    ''' </summary>
    Private Sub txtCodigo_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNome.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Runs in insert mode only: a typed code that LocalizarCodigo finds triggers a warning and
    ''' sends focus back. The lookup moves Grupo's current record without refreshing the screen, so
    ''' the typed values stay; they reach Grupo only through AtualizaTabela.
    ''' </summary>
    Private Sub txtCodigo_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
        If lOpcao = 1 And txtCodigo.Text() <> "" Then

            'Incluir, só pode cadastrar caso não exista
            If Grupo.LocalizarCodigo(VB.Val(txtCodigo.Text)) Then
                MessageBox.Show("Já existe grupo cadastrado com este código." & vbLf & vbLf & _
                                "Mude o código informado.", "Duplicidade de Registro!", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
            End If
        End If
    End Sub

    Private Sub txtCstCofinsEntrada_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstCofinsEntrada.Enter
        txtCstCofinsEntrada.SelectAll()
    End Sub

    ''' <summary>
    ''' Each CST and CFOP box follows this pattern: Enter moves focus to the next field and is
    ''' swallowed, and every key passes through ValidaInteiro before the zero test.
    ''' </summary>
    Private Sub txtCstCofinsEntrada_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstCofinsEntrada.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCstCofinsSaida.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCstCofinsSaida_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstCofinsSaida.Enter
        txtCstCofinsSaida.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves on to the COFINS rate.
    ''' </summary>
    Private Sub txtCstCofinsSaida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstCofinsSaida.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtAliquotaCofins.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCstIcmsEntrada_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstIcmsEntrada.Enter
        txtCstIcmsEntrada.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves on to the ICMS exit CST.
    ''' </summary>
    Private Sub txtCstIcmsEntrada_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstIcmsEntrada.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCstIcmsSaida.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCfopEntrada_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCfopEntrada.Enter
        txtCfopEntrada.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves on to the exit CFOP.
    ''' </summary>
    Private Sub txtCfopEntrada_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCfopEntrada.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCfopSaida.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCstPisEntrada_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstPisEntrada.Enter
        txtCstPisEntrada.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves on to the PIS exit CST.
    ''' </summary>
    Private Sub txtCstPisEntrada_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstPisEntrada.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCstPisSaida.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCstPisSaida_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstPisSaida.Enter
        txtCstPisSaida.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves on to the PIS rate.
    ''' </summary>
    Private Sub txtCstPisSaida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstPisSaida.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtAliquotaPis.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCstIcmsSaida_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCstIcmsSaida.Enter
        txtCstIcmsSaida.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves on to the COFINS entry CST.
    ''' </summary>
    Private Sub txtCstIcmsSaida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCstIcmsSaida.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCstCofinsEntrada.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtCfopSaida_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCfopSaida.Enter
        txtCfopSaida.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves on to the ICMS entry CST.
    ''' </summary>
    Private Sub txtCfopSaida_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCfopSaida.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCstIcmsEntrada.Focus()
        End If

        ValidaInteiro(KeyAscii)

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtNome_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNome.Enter
        txtNome.SelectAll()
    End Sub

    ''' <summary>
    ''' Unlike the other boxes, this one has no character filter; only Enter is caught, and it moves
    ''' on to the entry CFOP.
    ''' </summary>
    Private Sub txtNome_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCfopEntrada.Focus()
        End If

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Runs in insert mode only and warns about a duplicate name without blocking it. Yes keeps the
    ''' name and lets focus leave; No, the default, returns focus to the name.
    ''' </summary>
    Private Sub txtNome_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave

        If lOpcao = 1 And txtNome.Text() <> "" Then
            'Incluir, verifica se já existe outro grupo com o mesmo nome
            If Grupo.LocalizarNome(txtNome.Text) Then
                If MessageBox.Show("Existe outro grupo cadastrado com o mesmo nome." & vbLf & vbLf & _
                                    "Deseja cadastrar assim mesmo?", _
                                    "Duplicidade de Registro!", _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question, _
                                    MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.No Then
                    txtNome.Focus()
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Acts only in browse mode. It reads column 0 of the current row, which is Codigo because it
    ''' is the first grid column, stores it in lCodigo under Option Strict Off conversion and shows
    ''' that record. During edits DesativaBotoes also disables the grid.
    ''' </summary>
    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        If lOpcao = 0 Then
            lCodigo = dgDados.Item(dgDados.CurrentRowIndex, 0)
            If Grupo.LocalizarCodigo(lCodigo) Then
                AtualizaTela()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands each form key event to TeclaFuncao together with btnOk and btnSair.
    ''' </summary>
    Private Sub cadastro_grupo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
