Option Strict Off
Option Explicit On

''' <summary>
''' The employees of the company (table Funcionario), by code: name, position, situation (A active,
''' I inactive; the shift and card screens list the active ones), the password they work the pumps
''' with and the system user they are.
''' </summary>
Friend Class cadastro_funcionario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The mode selects the duplicate check in ValidaCampos, Incluir or Alterar in cmd_ok, and
    ''' whether grid moves are followed. MostraRegistro resets it to 0.
    ''' </summary>
    Dim lOpcao As Short '0-Consulta, 1-Inclusão, 2-Alteração
    ''' <summary>The code of the employee on screen; Cancelar, Ok and Alterar return to it.</summary>
    Dim lCodigo As Short
    ''' <summary>
    ''' One shared record object: lookups load it, AtualTela reads it, and AtualTabe fills it before
    ''' saving.
    ''' </summary>
    Dim Funcionario As New CadastroDLL.cFuncionario

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.KeyDown, AddressOf cadastro_funcionario_KeyDown
    End Sub

    Private Sub cadastro_funcionario_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1, "")
        ' The grid must be filled first, because MostraRegistro reads its DataSet to choose a
        ' fallback employee.
        AtualizaDataGrid()
        MostraRegistro()
    End Sub

    Private Sub cadastro_funcionario_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GravaAuditoria(1, Me.Name, 11, "")
        gFormAberto = False
    End Sub

    Private Sub AtualizaDataGrid()
        ' gEmpresa is concatenated into the query, so the list, the fallback and Novo's next code
        ' cover only the current company's employees.
        dgDados.DataSource = Funcionario.MontaDS("SELECT Codigo, Nome, Situacao FROM Funcionario WHERE Empresa = " & gEmpresa & " ORDER BY Nome")
        dgDados.DataMember = "Funcionario"
    End Sub

    ''' <summary>
    ''' Shows the employee lCodigo, or the first of the list; with none, only Novo and Sair stay on.
    ''' </summary>
    Private Sub MostraRegistro()
        ' Tables(0) is the list just bound by AtualizaDataGrid, ordered by Nome.
        Dim lLista As DataTable = CType(dgDados.DataSource, DataSet).Tables(0)

        lOpcao = 0
        AtivaBotoes(True)
        ' And evaluates both sides. When lCodigo is not found and the list has rows, lCodigo
        ' becomes the first row's code, which is the first employee by name, not the highest code.
        If Not Funcionario.LocalizarCodigo(gEmpresa, lCodigo) And lLista.Rows.Count > 0 Then lCodigo = lLista.Rows(0)("Codigo")
        ' This second lookup loads whichever code was settled on. It fails only when the list is
        ' empty, or when the first row's code cannot be located.
        If Funcionario.LocalizarCodigo(gEmpresa, lCodigo) Then
            AtualTela()
        Else
            LimpaTela()
            cmd_alterar.Enabled = False
            cmd_excluir.Enabled = False
            dgDados.Enabled = False
        End If
    End Sub

    ''' <summary>Browsing (True) or typing (False).</summary>
    Private Sub AtivaBotoes(ByVal pAtiva As Boolean)
        ' This is the reverse sense of a flag: True means browsing, with Ok and Cancelar hidden
        ' and frm_dados locked.
        cmd_novo.Enabled = pAtiva
        cmd_alterar.Enabled = pAtiva
        cmd_excluir.Enabled = pAtiva
        cmd_sair.Enabled = pAtiva
        dgDados.Enabled = pAtiva
        cmd_ok.Visible = Not pAtiva
        cmd_cancelar.Visible = Not pAtiva
        frm_dados.Enabled = Not pAtiva
    End Sub

    Private Sub AtualTela()
        lCodigo = Funcionario.Codigo
        txt_codigo.Text = Funcionario.Codigo
        txt_nome.Text = Funcionario.Nome
        txt_cargo.Text = Funcionario.Cargo
        ' Only "I" ticks the box. Since AtualTabe writes "A" whenever the box is clear, any other
        ' stored value becomes "A" on the next save.
        chk_inativo.Checked = (Funcionario.Situacao = "I")
        ' The screen shows the DesKriptografa form of the stored password, and AtualTabe stores
        ' the Kriptografa form of the typed text. An unchanged save therefore writes back what was
        ' read only if the two routines reverse each other.
        txt_senha.Text = DesKriptografa(Funcionario.Senha)
        txt_usuario.Text = Funcionario.CodigoUsuario
    End Sub

    Private Sub AtualTabe()
        ' The company comes from the session, not from the screen, so a record is always saved
        ' under gEmpresa.
        Funcionario.Empresa = gEmpresa
        Funcionario.Codigo = Val(txt_codigo.Text)
        Funcionario.Nome = txt_nome.Text
        Funcionario.Cargo = txt_cargo.Text
        Funcionario.Situacao = If(chk_inativo.Checked, "I", "A")
        Funcionario.Senha = Kriptografa(txt_senha.Text)
        ' An empty user field is saved as 0.
        Funcionario.CodigoUsuario = Val(txt_usuario.Text)
    End Sub

    Private Sub LimpaTela()
        For Each lControle As Control In frm_dados.Controls
            If TypeOf lControle Is TextBox Then lControle.Text = ""
        Next
        ' The checkbox is not a TextBox, so the loop leaves it alone and it is reset here.
        chk_inativo.Checked = False
    End Sub

    Private Function ValidaCampos() As Boolean
        ValidaCampos = False
        If Val(txt_codigo.Text) <= 0 Then
            MessageBox.Show("Informe o código do funcionário.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_codigo.Focus()
        ElseIf txt_nome.Text = "" Then
            MessageBox.Show("Informe o nome do funcionário.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_nome.Focus()
        ElseIf lOpcao = 1 AndAlso Funcionario.LocalizarCodigo(gEmpresa, CShort(Val(txt_codigo.Text))) Then
            MessageBox.Show("Já existe funcionário cadastrado com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_codigo.Focus()
        Else
            ValidaCampos = True
        End If
    End Function

    Private Sub cmd_novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_novo.Click
        ' This is computed from the listed rows of the current company. Codes 1, 4 and 7 give 8,
        ' and an empty list gives DBNull, so the field gets 1.
        Dim lUltimo As Object = CType(dgDados.DataSource, DataSet).Tables(0).Compute("MAX(Codigo)", "")

        GravaAuditoria(1, Me.Name, 2, "")
        lOpcao = 1
        LimpaTela()
        AtivaBotoes(False)
        txt_codigo.Enabled = True
        ' The next code follows the company's last one.
        txt_codigo.Text = If(IsDBNull(lUltimo), 0, lUltimo) + 1
        txt_nome.Focus()
    End Sub

    Private Sub cmd_alterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_alterar.Click
        GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        AtivaBotoes(False)
        ' The code stays locked because Alterar identifies the row by gEmpresa and the old
        ' lCodigo.
        txt_codigo.Enabled = False
        txt_nome.Focus()
    End Sub

    Private Sub cmd_excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_excluir.Click
        GravaAuditoria(1, Me.Name, 4, "")
        If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' The refresh happens only on success. A failed deletion leaves the screen on the same
            ' record.
            If Funcionario.Excluir(gEmpresa, lCodigo) Then
                AtualizaDataGrid()
                MostraRegistro()
            Else
                MessageBox.Show("Não foi possível excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        ' Validation comes before AtualTabe, because the duplicate lookup reloads Funcionario's
        ' properties.
        If Not ValidaCampos() Then Exit Sub
        AtualTabe()
        If lOpcao = 1 Then
            If Funcionario.Incluir() Then
                ' lCodigo moves to the new code only on success. Otherwise MostraRegistro goes
                ' back to the previous employee and the typed values are dropped.
                lCodigo = Funcionario.Codigo
            Else
                MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        ElseIf Not Funcionario.Alterar(gEmpresa, lCodigo) Then
            MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The list is refreshed even after a failed save, so the screen shows what is actually
        ' stored.
        AtualizaDataGrid()
        MostraRegistro()
    End Sub

    Private Sub cmd_cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")
        MostraRegistro()
    End Sub

    Private Sub cmd_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    ''' <summary>Enter moves to the next field; the codes take digits only.</summary>
    Private Sub Campo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress, txt_nome.KeyPress, txt_cargo.KeyPress, chk_inativo.KeyPress, txt_senha.KeyPress, txt_usuario.KeyPress
        ' KeyAscii is a working copy. Setting it to 0 means the key is swallowed, which is applied
        ' to e.Handled at the end.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            SelectNextControl(sender, True, True, True, True)
        ElseIf sender Is txt_codigo Or sender Is txt_usuario Then
            ValidaInteiro(KeyAscii)
        End If
        ' The key is dropped whenever KeyAscii ends at 0, after an Enter or after ValidaInteiro
        ' leaves it at 0.
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        ' Cell changes are followed only while browsing, so an edit in progress is not replaced by
        ' a grid refresh.
        If lOpcao = 0 Then
            ' Column 0 is the code.
            lCodigo = Val(dgDados.Item(dgDados.CurrentRowIndex, 0))
            If Funcionario.LocalizarCodigo(gEmpresa, lCodigo) Then AtualTela()
        End If
    End Sub

    Private Sub cadastro_funcionario_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub

End Class
