' A Windows Forms screen that browses and edits observation records, each keyed by company,
' observation type and product code, through the CadastroDLL.cMovimentoObservacao object h.
' AtualizaTela copies h's current record into the controls and remembers its key; AtualizaTabela
' copies the controls back into h before a save. Novo and Alterar switch the form into an edit
' mode held in lOpcao, and Ok validates, saves, then reloads the record by the remembered key.
' Most button actions first write an audit entry through gravaauditoria with a numeric action
' code.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class MovimentoObservacao
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to 1 on Deactivate so that the next Activated event keeps the screen as it is instead of
    ''' reloading; Activated then resets it to 0.
    ''' </summary>
    Dim lFlagMovimento As Short
	''' <summary>
	''' Edit mode: 0 while browsing, 1 while inserting, 2 while altering; btnOk_Click and
	''' cboCadastro_Leave branch on it.
	''' </summary>
	Dim lOpcao As Short
    Dim lEmpresa As Short
    ''' <summary>
    ''' These two fields and lCodigoTabela hold the key of the record last shown or saved; Cancel,
    ''' Excluir, Alterar and the reload after Ok all locate the record through them.
    ''' </summary>
    Dim lCodigoObservacao As Short = 0
    Dim lCodigoTabela As Integer = 0
    ''' <summary>
    ''' Serves two purposes: it supplies the dataset for cboCadastro and checks that a product
    ''' exists when cboCadastro loses focus.
    ''' </summary>
    Private Produto As New CadastroDLL.cProduto
    Private h As New CadastroDLL.cMovimentoObservacao
	''' <summary>
	''' Immutable name and id pair, readable only through its two read-only properties.
	''' </summary>
	Protected Structure Divisions
		Private divName As String
		Private divId As Integer
		
		Public Sub New(ByVal name As String, ByVal id As Integer)
			divName = name
			divId = id
		End Sub
		
		Public ReadOnly Property getName() As String
			Get
				Return divName
			End Get
		End Property
		
		Public ReadOnly Property getId() As Integer
			Get
				Return divId
			End Get
		End Property
	End Structure

    ''' <summary>
    ''' The KeyDown handler is attached here rather than through Handles, so TeclaFuncao sees form
    ''' key presses together with the Ok and Sair buttons.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.KeyDown, AddressOf MovimentoObservacao_KeyDown
    End Sub

    ''' <summary>
    ''' A change of gEmpresa since the last load forces a full reload even when returning from
    ''' deactivation.
    ''' </summary>
    Private Sub MovimentoObservacao_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If gEmpresa <> lEmpresa Then lFlagMovimento = 0
        If lFlagMovimento = 0 Then
            lOpcao = 0
            lEmpresa = gEmpresa
            DesativaBotoes()
            ' Loads the last record for type 1. If there is none, only Novo and Sair stay usable.
            If h.LocalizarUltimo(gEmpresa, 1) = True Then
                AtivaBotoes()
                AtualizaTela()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
            btnNovo.Focus()
        Else
            lFlagMovimento = 0
        End If
    End Sub
    Private Sub MovimentoObservacao_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagMovimento = 1
    End Sub
    Private Sub MovimentoObservacao_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    ''' <summary>
    ''' The type combo is filled before the product combo. Both must be filled before any record is
    ''' shown, because AtualizaTela selects items in them.
    ''' </summary>
    Private Sub MovimentoObservacao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)
        gravaauditoria(1, Me.Name, 1, "")
        PreencheCboTipoObservacao()
        PreencheCboCadastro()
    End Sub

    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnPesquisa.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        btnOk.Visible = False
        btnCancelar.Visible = False
        grbMove.Visible = True
    End Sub
    ''' <summary>
    ''' The type comes from the first character of the combo text; for example "3-Fornecedor" gives
    ''' 3. The product code comes from SelectedValue, which is Codigo because of the binding in
    ''' PreencheCboCadastro.
    ''' </summary>
    Private Sub AtualizaTabela()
        h.Empresa = gEmpresa
        h.TipoObservacao = Val(VB.Mid(cboTipoObservacao.Text, 1, 1))
        h.CodigoProduto = Val(cboCadastro.SelectedValue)
        h.Observacao = txtObservacao.Text
    End Sub
    ''' <summary>
    ''' Selects each type item in turn until its first character equals h.TipoObservacao. For
    ''' TipoObservacao 2, item 0 ("1-Produto") fails and is deselected, then item 1 ("2-Cliente")
    ''' matches and the loop exits. If no item matches, the combo ends with no selection.
    ''' </summary>
    Private Sub AtualizaTela()
        Dim i As Short
        i = 0
        For i = 0 To cboTipoObservacao.Items.Count - 1
            cboTipoObservacao.SelectedIndex = i
            If CDbl(VB.Mid(cboTipoObservacao.Text, 1, 1)) = h.TipoObservacao Then Exit For
            cboTipoObservacao.SelectedIndex = -1
        Next i
        cboCadastro.SelectedValue = h.CodigoProduto
        txtObservacao.Text = h.Observacao
        ' Remembering the displayed key here is what lets Cancel, Excluir and Alterar target this
        ' record even after the combos are edited.
        lCodigoObservacao = h.TipoObservacao
        lCodigoTabela = h.CodigoProduto
        ' The data group stays locked while browsing; only Novo and Alterar unlock it.
        grbDados.Enabled = False

    End Sub
    ''' <summary>
    ''' Hides Ok and Cancel as well, so each caller re-enables only the controls its mode needs.
    ''' </summary>
    Private Sub DesativaBotoes()

        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnPesquisa.Enabled = False
        btnExcluir.Enabled = False
        btnSair.Enabled = False
        grbMove.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False
   End Sub
    ''' <summary>
    ''' Runs from the Closed handler; logs audit code 11 and drops both data objects.
    ''' </summary>
    Private Sub Finaliza()
        gravaauditoria(1, Me.Name, 11, "")
        Produto = Nothing
        h = Nothing
    End Sub
    ''' <summary>
    ''' Leaves every button disabled, including Novo, and shows only Ok and Cancel until one of them
    ''' ends the insert.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
    End Sub
    Private Sub LimpaTela()
        cboTipoObservacao.SelectedIndex = -1
        cboCadastro.SelectedIndex = -1
        txtObservacao.Text = ""
    End Sub
    Private Sub PreencheCboTipoObservacao()
        cboTipoObservacao.Items.Clear()
        cboTipoObservacao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("1-Produto", 1))
        cboTipoObservacao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("2-Cliente", 2))
        cboTipoObservacao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("3-Fornecedor", 3))
        cboTipoObservacao.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem("4-Funcionario", 4))
    End Sub
    ''' <summary>
    ''' Lists only active products, sorted by name. MontaDS must return a table named "Produto" for
    ''' the binding to work.
    ''' </summary>
    Private Sub PreencheCboCadastro()
        Dim str As String = ""
        cboCadastro.Items.Clear()

        str = str & "SELECT Codigo, Nome"
        str = str & "  FROM Produto"
        str = str & " WHERE Inativo = " & preparaBooleano(False)
        str = str & " ORDER BY Nome"
        cboCadastro.DataSource = Produto.MontaDS(str).Tables("Produto").DefaultView
        cboCadastro.DisplayMember = "Nome"
        cboCadastro.ValueMember = "Codigo"
    End Sub

    ''' <summary>
    ''' Returns -1 when every check passes and 0 otherwise. Checks run in order and stop at the
    ''' first failure, focusing that control. An observation made only of spaces counts as empty.
    ''' </summary>
    Function ValidaCampos() As Short
        ValidaCampos = 0
        If cboTipoObservacao.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um tipo de observação.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoObservacao.Focus()
            Exit Function
        End If
        If cboCadastro.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um ítem de cadastro.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboCadastro.Focus()
            Exit Function
        End If
        If txtObservacao.Text.Trim.Length <= 0 Then
            MessageBox.Show("Informe a observação.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtObservacao.Focus()
            Exit Function
        End If
        ValidaCampos = -1
    End Function
    ''' <summary>
    ''' The remembered key is left untouched here, so btnOk_Click can still find the original row if
    ''' the type or product is changed.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        gravaauditoria(1, Me.Name, 3, "")
        lOpcao = 2
        DesativaBotoes()
        btnAlterar.Visible = True
        btnAlterar.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True
        grbDados.Enabled = True
        txtObservacao.Focus()
    End Sub
    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        gravaauditoria(1, Me.Name, 13, "")
        If h.LocalizarAnterior() Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Restores the record that was shown before editing. If the remembered key finds nothing, for
    ''' example when cancelling a first insert, the screen falls back to offering only Novo and
    ''' Sair.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        gravaauditoria(1, Me.Name, 9, "")
        Call LimpaTela()
        lOpcao = 0
        If h.LocalizarCodigo(gEmpresa, lCodigoObservacao, lCodigoTabela) Then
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
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click

        gravaauditoria(1, Me.Name, 4, "")
        ' An empty observation means no record is displayed, so there is nothing to delete.
        If txtObservacao.Text = "" Then Exit Sub
        If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then
            gravaauditoria(1, Me.Name, 10, "Tipo:" & cboTipoObservacao.Text & " Item Tabela:" & cboCadastro.Text & " Obs:" & VB.Mid(txtObservacao.Text, 1, 30))
            ' The delete key is the remembered key of the displayed record, not the combos as they stand.
            If h.Excluir(gEmpresa, lCodigoObservacao, lCodigoTabela) = True Then
                Call LimpaTela()
                ' After deletion the screen moves to the last record of the same type, or to the
                ' Novo and Sair state if none remains.
                If h.LocalizarUltimo(gEmpresa, lCodigoObservacao) Then
                    AtualizaTela()
                Else
                    DesativaBotoes()
                    btnNovo.Enabled = True
                    btnSair.Enabled = True
                    btnNovo.Focus()
                End If
            Else
                MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        gravaauditoria(1, Me.Name, 2, "")
        Call LimpaTela()
        Call Inclui()
        grbDados.Enabled = True
        cboCadastro.Focus()
    End Sub
    ''' <summary>
    ''' Buttons are re-enabled before saving. On success the remembered key takes the values now in
    ''' the controls; on failure it keeps the old key, so the Finally block reloads the previous
    ''' record.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        If ValidaCampos() = 0 Then Exit Sub
        Try
            AtivaBotoes()
            If lOpcao = 1 Then
                gravaauditoria(1, Me.Name, 10, "Tipo:" & cboTipoObservacao.Text & " Item Tabela:" & cboCadastro.Text & " Obs:" & VB.Mid(txtObservacao.Text, 1, 30))
                AtualizaTabela()
                If h.Incluir = True Then
                    lCodigoObservacao = Val(VB.Mid(cboTipoObservacao.Text, 1, 1))
                    lCodigoTabela = Val(cboCadastro.SelectedValue)
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            ElseIf lOpcao = 2 Then
                gravaauditoria(1, Me.Name, 10, "De: Tipo:" & cboTipoObservacao.Text & " Item Tabela:" & cboCadastro.Text & " Obs:" & VB.Mid(txtObservacao.Text, 1, 30))
                AtualizaTabela()
                gravaauditoria(1, Me.Name, 10, "Para: Tipo:" & cboTipoObservacao.Text & " Item Tabela:" & cboCadastro.Text & " Obs:" & VB.Mid(txtObservacao.Text, 1, 30))
                ' The old remembered key locates the row, while h already carries the new values
                ' copied in by AtualizaTabela.
                If h.Alterar(gEmpresa, lCodigoObservacao, lCodigoTabela) Then
                    lCodigoObservacao = Val(VB.Mid(cboTipoObservacao.Text, 1, 1))
                    lCodigoTabela = Val(cboCadastro.SelectedValue)
                Else
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
            ' If an exception escapes the save, this line is skipped, lOpcao keeps its edit mode,
            ' and the Finally block does not reload.
            lOpcao = 0
        Catch
            MessageBox.Show(ErrorToString(), "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            If lOpcao = 0 Then
                If h.LocalizarCodigo(gEmpresa, lCodigoObservacao, lCodigoTabela) Then
                    AtualizaTela()
                Else
                    MessageBox.Show("Não foi possível localizar o registro!", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                btnNovo.Focus()
            End If
        End Try
    End Sub

    Private Sub btnPesquisa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPesquisa.Click
        MessageBox.Show("Rotina nao desenvolvida!", "Entre em contato com o Suporte!", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Focus moves to Próximo because the first record has been reached. Anterior and Próximo below
    ''' likewise move focus to the opposite button when they hit an end.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        gravaauditoria(1, Me.Name, 12, "")

        If h.LocalizarPrimeiro() Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        gravaauditoria(1, Me.Name, 14, "")
        If h.LocalizarProximo() = True Then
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
    ''' Unlike Activated, which always passes type 1, this passes the remembered type, so "last"
    ''' means the last record of the type currently shown.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        gravaauditoria(1, Me.Name, 15, "")

        If h.LocalizarUltimo(gEmpresa, lCodigoObservacao) Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub cboCadastro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCadastro.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter (13) moves on to the observation field, and the zeroed key is marked handled so
        ' the combo does not process it.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtObservacao.Focus()
        End If
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Runs only during insert and only when both a product and a type are chosen. Focus goes back
    ''' to the combo if the product is missing or the same type and product key already has an
    ''' observation.
    ''' </summary>
    Private Sub cboCadastro_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCadastro.Leave
        If cboCadastro.SelectedIndex = -1 Then Exit Sub
        If cboTipoObservacao.Text = "" Then Exit Sub
        If lOpcao = 1 Then
            If Produto.LocalizarCodigo(Val(cboCadastro.SelectedValue)) Then
            Else
                MessageBox.Show("Produto não cadastrado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cboCadastro.Focus()
                Exit Sub
            End If
            ' The type is read from the first character of the combo text, the same rule
            ' AtualizaTabela uses.
            If h.LocalizarCodigo(gEmpresa, Val(VB.Left(cboTipoObservacao.Text, 1)), Val(cboCadastro.SelectedValue)) Then
                MessageBox.Show("Item já existe observação cadastrada!" & vbLf & "Mude os dados informado!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboCadastro.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Selecting the whole text lets typing replace the old observation instead of adding to it.
    ''' </summary>
    Private Sub txtObservacao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtObservacao.Enter
        txtObservacao.SelectAll()
    End Sub

    Private Sub MovimentoObservacao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
