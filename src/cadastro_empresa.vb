Option Strict Off
Option Explicit On

''' <summary>
''' The companies of the group (table Empresas), by code: name, address and telephone, the tax
''' numbers the reports print (CGC and state registration, without mask), and the company's code in
''' the communication database (Empresa Global).
''' </summary>
Friend Class cadastro_empresa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The mode decides three things: ValidaCampos checks for a duplicate code only when it is 1,
    ''' cmd_ok calls Incluir when it is 1 and Alterar otherwise, and grid moves are followed only
    ''' when it is 0. MostraRegistro always sets it back to 0.
    ''' </summary>
    Dim lOpcao As Short '0-Consulta, 1-Inclusão, 2-Alteração
    ''' <summary>The code of the company on screen; Cancelar, Ok and Alterar return to it.</summary>
    Dim lCodigo As Short
    ''' <summary>
    ''' This one object is shared by every method. Each Localizar call loads its properties as the
    ''' current record, AtualTela reads them, and AtualTabe overwrites them before Incluir or
    ''' Alterar.
    ''' </summary>
    Dim Empresa As New CadastroDLL.cEmpresa

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.KeyDown, AddressOf cadastro_empresa_KeyDown
    End Sub

    Private Sub cadastro_empresa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' At load lCodigo is still 0. ValidaCampos never lets this screen save that code, so the
        ' first display normally falls through to LocalizarUltimo.
        CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1, "")
        AtualizaDataGrid()
        MostraRegistro()
    End Sub

    Private Sub cadastro_empresa_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GravaAuditoria(1, Me.Name, 11, "")
        gFormAberto = False
    End Sub

    Private Sub AtualizaDataGrid()
        dgDados.DataSource = Empresa.MontaDS("SELECT Codigo, Nome FROM Empresas ORDER BY Nome")
        dgDados.DataMember = "Empresas"
    End Sub

    ''' <summary>Shows the company lCodigo, or the last one; with none, only Novo and Sair stay on.</summary>
    Private Sub MostraRegistro()
        lOpcao = 0
        Botoes(False)
        ' OrElse tries LocalizarUltimo only when lCodigo is not found. For example, after code 3
        ' is deleted, LocalizarCodigo(3) fails and the record LocalizarUltimo finds is shown
        ' instead.
        If Empresa.LocalizarCodigo(lCodigo) OrElse Empresa.LocalizarUltimo() Then
            AtualTela()
        Else
            LimpaTela()
            ' Botoes(False) has just enabled every browse button. With no record, Alterar, Excluir
            ' and the grid are switched off again.
            cmd_alterar.Enabled = False
            cmd_excluir.Enabled = False
            dgDados.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' True hides the browse buttons, shows Ok and Cancelar and unlocks frm_dados. False does the
    ''' reverse.
    ''' </summary>
    Private Sub Botoes(ByVal pEditando As Boolean)
        cmd_novo.Enabled = Not pEditando
        cmd_alterar.Enabled = Not pEditando
        cmd_excluir.Enabled = Not pEditando
        cmd_sair.Enabled = Not pEditando
        dgDados.Enabled = Not pEditando
        cmd_ok.Visible = pEditando
        cmd_cancelar.Visible = pEditando
        frm_dados.Enabled = pEditando
    End Sub

    Private Sub AtualTela()
        ' lCodigo is kept in step with the displayed record so that Ok, Cancelar and Excluir act
        ' on it.
        lCodigo = Empresa.Codigo
        txt_codigo.Text = Empresa.Codigo
        txt_nome.Text = Empresa.Nome
        txt_endereco.Text = Empresa.Endereco
        txt_bairro.Text = Empresa.Bairro
        txt_cidade.Text = Empresa.Cidade
        txt_estado.Text = Empresa.Estado
        txt_telefone.Text = Empresa.Telefone
        txt_cgc.Text = Empresa.CGC
        txt_inscricao_estadual.Text = Empresa.InscricaoEstadual
        txt_empresa_global.Text = Empresa.EmpresaGlobal
    End Sub

    Private Sub AtualTabe()
        ' Val reads the leading number of the text, so an empty EmpresaGlobal field is stored as
        ' 0.
        Empresa.Codigo = Val(txt_codigo.Text)
        Empresa.Nome = txt_nome.Text
        Empresa.Endereco = txt_endereco.Text
        Empresa.Bairro = txt_bairro.Text
        Empresa.Cidade = txt_cidade.Text
        Empresa.Estado = txt_estado.Text
        Empresa.Telefone = txt_telefone.Text
        Empresa.CGC = txt_cgc.Text
        Empresa.InscricaoEstadual = txt_inscricao_estadual.Text
        Empresa.EmpresaGlobal = Val(txt_empresa_global.Text)
    End Sub

    Private Sub LimpaTela()
        ' Only TextBoxes placed directly in frm_dados are cleared.
        For Each lControle As Control In frm_dados.Controls
            If TypeOf lControle Is TextBox Then lControle.Text = ""
        Next
    End Sub

    Private Function ValidaCampos() As Boolean
        ValidaCampos = False
        ' Val turns "abc" into 0, which is rejected, and "12abc" into 12, which is accepted.
        If Val(txt_codigo.Text) <= 0 Then
            MessageBox.Show("Informe o código da empresa.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_codigo.Focus()
        ElseIf txt_nome.Text = "" Then
            MessageBox.Show("Informe o nome da empresa.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_nome.Focus()
        ElseIf lOpcao = 1 AndAlso Empresa.LocalizarCodigo(CShort(Val(txt_codigo.Text))) Then
            MessageBox.Show("Já existe empresa cadastrada com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txt_codigo.Focus()
        Else
            ValidaCampos = True
        End If
    End Function

    Private Sub cmd_novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_novo.Click
        GravaAuditoria(1, Me.Name, 2, "")
        lOpcao = 1
        LimpaTela()
        ' The code field is unlocked only for Novo, because Alterar saves under lCodigo. If
        ' LocalizarUltimo lands on code 5, the field gets 6; with no companies it gets 1.
        Botoes(True)
        txt_codigo.Enabled = True
        ' The next code follows the last one.
        txt_codigo.Text = If(Empresa.LocalizarUltimo(), Empresa.Codigo, 0) + 1
        txt_nome.Focus()
    End Sub

    Private Sub cmd_alterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_alterar.Click
        GravaAuditoria(1, Me.Name, 3, "")
        lOpcao = 2
        Botoes(True)
        ' The code stays locked so the row that Alterar(lCodigo) updates keeps its key.
        txt_codigo.Enabled = False
        txt_nome.Focus()
    End Sub

    Private Sub cmd_excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_excluir.Click
        GravaAuditoria(1, Me.Name, 4, "")
        If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' The grid and display refresh whether the deletion succeeded or not. After a
            ' successful one, lCodigo no longer exists and MostraRegistro falls back to
            ' LocalizarUltimo.
            If Not Empresa.Excluir(lCodigo) Then
                MessageBox.Show("Não foi possível excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            AtualizaDataGrid()
            MostraRegistro()
        End If
    End Sub

    Private Sub cmd_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_ok.Click
        ' Validation must run before AtualTabe, so the typed values are what reach Incluir and
        ' Alterar.
        If Not ValidaCampos() Then Exit Sub
        AtualTabe()
        If lOpcao = 1 Then
            If Empresa.Incluir() Then
                ' lCodigo moves only on success. On failure MostraRegistro returns to the previous
                ' record and the typed values are lost.
                lCodigo = Empresa.Codigo
            Else
                MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        ElseIf Not Empresa.Alterar(lCodigo) Then
            MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        AtualizaDataGrid()
        MostraRegistro()
    End Sub

    Private Sub cmd_cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_cancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")
        ' Reloading lCodigo discards whatever was typed, including Empresa's position after the
        ' LocalizarUltimo in Novo.
        MostraRegistro()
    End Sub

    Private Sub cmd_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_sair.Click
        Me.Close()
    End Sub

    ''' <summary>Enter moves to the next field.</summary>
    Private Sub Campo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_codigo.KeyPress, txt_nome.KeyPress, txt_endereco.KeyPress, txt_bairro.KeyPress, txt_cidade.KeyPress, txt_estado.KeyPress, txt_telefone.KeyPress, txt_cgc.KeyPress, txt_inscricao_estadual.KeyPress, txt_empresa_global.KeyPress
        ' 13 is the Enter character. Marking it handled keeps the TextBox from processing it.
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        ' While lOpcao is 1 or 2, any cell change is ignored, such as one during cmd_ok's grid
        ' refresh before MostraRegistro resets the mode. This keeps the edited screen from being
        ' overwritten.
        If lOpcao = 0 Then
            ' Column 0 is the code.
            lCodigo = Val(dgDados.Item(dgDados.CurrentRowIndex, 0))
            If Empresa.LocalizarCodigo(lCodigo) Then AtualTela()
        End If
    End Sub

    Private Sub cadastro_empresa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, cmd_ok, cmd_sair)
    End Sub

End Class
