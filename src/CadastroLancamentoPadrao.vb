Option Strict Off
Option Explicit On

''' <summary>
''' The standard entries of the company's till (table LancamentoPadrao), by code: the debit and
''' credit accounts they post to (analytic accounts of the chart), the program that records them
''' (MovimentoCaixaPista opens it by its internal name), and whether the entry asks for a document
''' number and a complement and shows the accounts' names.
''' </summary>
Friend Class CadastroLancamentoPadrao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' lOpcao decides three things: ValidaCampos checks for a duplicate code only at 1, btnOk_Click
    ''' alters at 2 and includes otherwise, and dtgDados_CurrentCellChanged follows the grid only at
    ''' 0.
    ''' </summary>
    Dim lOpcao As Short '0-Consulta, 1-Inclusão, 2-Alteração
    ''' <summary>The code of the entry on screen; Cancelar, Ok and Alterar return to it.</summary>
    Dim lCodigo As Short
    ''' <summary>
    ''' One object serves both jobs: LocalizarCodigo loads the record whose fields AtualTela shows,
    ''' and AtualTabe fills the same object before Incluir or Alterar. A search between those two
    ''' steps replaces what was being written.
    ''' </summary>
    Dim LancamentoPadrao As New CadastroDLL.cLancamentoPadrao
    Dim PlanoConta As New CadastroDLL.cPlanoConta
    Dim Programa As New CadastroDLL.cPrograma

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The form's KeyDown is wired here rather than with Handles, and each key is passed to
        ' TeclaFuncao together with btnOk and btnSair.
        AddHandler MyBase.KeyDown, AddressOf CadastroLancamentoPadrao_KeyDown
    End Sub

    Private Sub CadastroLancamentoPadrao_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lSql As String

        CentraForm(Me)
        ' Sequence 1, operation 1: the screen is opened; the Closed handler records 11 when it
        ' closes.
        GravaAuditoria(1, Me.Name, 1, "")
        ' Only the company's analytic accounts (Tipo da Conta 'A'), ordered by name, can be picked
        ' as debit or credit.
        lSql = "SELECT Codigo, Nome FROM Plano_Conta WHERE Empresa = " & gEmpresa & " AND [Tipo da Conta] = " & "'" & "A" & "'" _
             & " Order By Nome"
        ' Each account combo gets its own DataSet, so their selections do not move together.
        For Each lConta As ComboBox In {cboContaDebito, cboContaCredito}
            lConta.DataSource = PlanoConta.MontaDS(lSql).Tables("Plano_Conta").DefaultView
            lConta.DisplayMember = "Nome"
            lConta.ValueMember = "Codigo"
        Next
        ' The program list is not filtered by company; every row of Programa is offered.
        cboPrograma.DataSource = Programa.MontaDS("SELECT Codigo, [Nome para Menu] FROM Programa ORDER BY [Nome para Menu]").Tables("Programa").DefaultView
        cboPrograma.DisplayMember = "Nome para Menu"
        cboPrograma.ValueMember = "Codigo"
        ' The grid must be loaded before MostraRegistro, which falls back on the grid's first row
        ' when lCodigo is not found.
        AtualizaDataGrid()
        MostraRegistro()
    End Sub

    Private Sub CadastroLancamentoPadrao_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GravaAuditoria(1, Me.Name, 11, "")
        gFormAberto = False
    End Sub

    Private Sub AtualizaDataGrid()
        ' MostraRegistro and btnNovo_Click cast this source to a DataSet and read Tables(0), so it
        ' has to stay a DataSet.
        dtgDados.DataSource = LancamentoPadrao.MontaDS("SELECT Codigo, Nome FROM LancamentoPadrao WHERE Empresa = " & CStr(gEmpresa) & " ORDER BY Nome")
        dtgDados.DataMember = "LancamentoPadrao"
    End Sub

    ''' <summary>
    ''' Shows the entry lCodigo, or the first of the list; with none, only Novo and Sair stay on.
    ''' </summary>
    Private Sub MostraRegistro()
        Dim lLista As DataTable = CType(dtgDados.DataSource, DataSet).Tables(0)

        lOpcao = 0
        AtivaBotoes(True)
        ' When lCodigo is not found and the list has rows, the first row is taken. lCodigo is 0 on
        ' the first load and points to a deleted code after Excluir. The list is ordered by name,
        ' so this row is the first name, not the lowest code.
        If Not LancamentoPadrao.LocalizarCodigo(gEmpresa, lCodigo) And lLista.Rows.Count > 0 Then lCodigo = lLista.Rows(0)("Codigo")
        ' This second search loads the chosen record into LancamentoPadrao; it fails only when the
        ' list is empty.
        If LancamentoPadrao.LocalizarCodigo(gEmpresa, lCodigo) Then
            AtualTela()
        Else
            txtCodigo.Text = ""
            txtNome.Text = ""
            ' AtivaBotoes(True) has just enabled these, so with no record only Novo and Sair stay
            ' usable.
            btnAlterar.Enabled = False
            btnExcluir.Enabled = False
            dtgDados.Enabled = False
        End If
    End Sub

    ''' <summary>Browsing (True) or typing (False): only one set of buttons answers at a time.</summary>
    Private Sub AtivaBotoes(ByVal pAtiva As Boolean)
        btnNovo.Enabled = pAtiva
        btnAlterar.Enabled = pAtiva
        btnExcluir.Enabled = pAtiva
        btnSair.Enabled = pAtiva
        dtgDados.Enabled = pAtiva
        btnOk.Visible = Not pAtiva
        btnCancelar.Visible = Not pAtiva
        grpbDados.Enabled = Not pAtiva
    End Sub

    Private Sub AtualTela()
        ' lCodigo follows the record shown, so Cancelar and a failed save return to it.
        lCodigo = LancamentoPadrao.Codigo
        txtCodigo.Text = LancamentoPadrao.Codigo
        txtNome.Text = LancamentoPadrao.Nome
        ' A code missing from the list leaves the combo empty.
        cboContaDebito.SelectedIndex = -1
        cboContaDebito.SelectedValue = LancamentoPadrao.ContaDebito
        cboContaCredito.SelectedIndex = -1
        cboContaCredito.SelectedValue = LancamentoPadrao.ContaCredito
        cboPrograma.SelectedIndex = -1
        cboPrograma.SelectedValue = LancamentoPadrao.CodigoPrograma
        chkInformaNumeroDocumento.Checked = LancamentoPadrao.InformaNumeroDocumento
        chkInformaComplemento.Checked = LancamentoPadrao.InformaComplemento
        chkNomePlanoDebito.Checked = LancamentoPadrao.NomePlanoDebito
        chkNomePlanoCredito.Checked = LancamentoPadrao.NomePlanoCredito
    End Sub

    Private Sub AtualTabe()
        With LancamentoPadrao
            .Empresa = gEmpresa
            ' The code is typed as text and read with Val; ValidaCampos has already rejected a
            ' value of 0 or less.
            .Codigo = Val(txtCodigo.Text)
            .Nome = txtNome.Text
            ' An account left unselected is stored as "", so neither account is required.
            .ContaDebito = If(cboContaDebito.SelectedIndex = -1, "", cboContaDebito.SelectedValue)
            .ContaCredito = If(cboContaCredito.SelectedIndex = -1, "", cboContaCredito.SelectedValue)
            ' There is no empty case for the program because ValidaCampos refuses to save without
            ' one.
            .CodigoPrograma = cboPrograma.SelectedValue
            .InformaNumeroDocumento = chkInformaNumeroDocumento.Checked
            .InformaComplemento = chkInformaComplemento.Checked
            .NomePlanoDebito = chkNomePlanoDebito.Checked
            .NomePlanoCredito = chkNomePlanoCredito.Checked
        End With
    End Sub

    ''' <summary>The program is required: the till opens the entry's screen through it.</summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False
        ' Val("") is 0, so an empty code box fails here as well.
        If Val(txtCodigo.Text) <= 0 Then
            MessageBox.Show("Informe o código do lançamento padrão.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        ElseIf txtNome.Text = "" Then
            MessageBox.Show("Informe a descrição do lançamento padrão.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNome.Focus()
        ElseIf cboPrograma.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o programa do lançamento.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPrograma.Focus()
        ElseIf lOpcao = 1 AndAlso LancamentoPadrao.LocalizarCodigo(gEmpresa, CShort(Val(txtCodigo.Text))) Then
            MessageBox.Show("Já existe lançamento padrão cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
        Else
            ValidaCampos = True
        End If
    End Function

    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        ' Computed over the company's entries shown in the grid. For codes 3 and 7 the new code
        ' offered is 8; with no rows Compute gives DBNull and the code starts at 1.
        Dim lUltimo As Object = CType(dtgDados.DataSource, DataSet).Tables(0).Compute("MAX(Codigo)", "")

        GravaAuditoria(1, Me.Name, 2, "")
        lOpcao = 1
        AtivaBotoes(False)
        ' The code is editable only for a new entry; btnAlterar_Click locks it.
        txtCodigo.Enabled = True
        txtCodigo.Text = If(IsDBNull(lUltimo), 0, lUltimo) + 1
        txtNome.Text = ""
        For Each lCombo As ComboBox In {cboContaDebito, cboContaCredito, cboPrograma}
            lCombo.SelectedIndex = -1
        Next
        For Each lMarca As CheckBox In {chkInformaNumeroDocumento, chkInformaComplemento, chkNomePlanoDebito, chkNomePlanoCredito}
            lMarca.Checked = False
        Next
        txtNome.Focus()
    End Sub

    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        AtivaBotoes(False)
        ' Locking the code keeps Alterar(gEmpresa, lCodigo) keyed on the record being changed.
        txtCodigo.Enabled = False
        txtNome.Focus()
    End Sub

    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        GravaAuditoria(1, Me.Name, 4, "")
        If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' After a successful delete, lCodigo no longer exists and MostraRegistro moves to the
            ' first row. After a failure, it shows the same record again.
            If Not LancamentoPadrao.Excluir(gEmpresa, lCodigo) Then
                MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            AtualizaDataGrid()
            MostraRegistro()
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Not ValidaCampos() Then Exit Sub
        ' The order matters: ValidaCampos' duplicate search may load another record into
        ' LancamentoPadrao, and AtualTabe then overwrites every field from the screen.
        AtualTabe()
        If lOpcao = 2 Then
            ' Keyed by lCodigo, the record shown before editing began.
            If Not LancamentoPadrao.Alterar(gEmpresa, lCodigo) Then
                MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        ElseIf LancamentoPadrao.Incluir() Then
            ' The new code becomes current, so MostraRegistro shows the entry just included.
            lCodigo = LancamentoPadrao.Codigo
        Else
            MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' This runs after a failed save as well: the list is reloaded and MostraRegistro returns
        ' to lCodigo, dropping what was typed.
        AtualizaDataGrid()
        MostraRegistro()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Cancelar does not save; it reloads lCodigo and puts the buttons back into browsing mode.
        MostraRegistro()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' Enter moves to the name box instead of being typed in the code box.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNome.Focus()
        End If
        ValidaInteiro(KeyAscii)
        ' A key left at 0 after ValidaInteiro is swallowed.
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub dtgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.CurrentCellChanged
        ' The grid is followed only while browsing; AtivaBotoes(False) disables it during editing
        ' anyway. Column 0 holds Codigo.
        If lOpcao = 0 Then
            lCodigo = Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0))
            If LancamentoPadrao.LocalizarCodigo(gEmpresa, lCodigo) Then AtualTela()
        End If
    End Sub

    Private Sub CadastroLancamentoPadrao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub

End Class
