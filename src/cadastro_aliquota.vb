' Maintains tax-rate records, each keyed by ECF series plus a numeric code, through a
' CadastroDLL.cAliquota object. That object fills the grid through MontaDS, keeps the current
' record for the navigation buttons, and stores edits through Incluir, Alterar and Excluir. lOpcao
' holds the mode: 0 browsing, 1 inserting, 2 editing. lSerieECF and lCodigo remember the key of
' the record on screen so Cancel and Ok can reload it afterwards. Editing runs Novo or Alterar,
' then ValidaCampos, AtualizaTabela and the store call in btnOk, then a reload by key and a grid
' refresh.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class cadastro_aliquota
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Screen mode: 0 browse, 1 insert, 2 edit. AtualizaTabela copies the code only in mode 1, the
    ''' Leave duplicate checks run only in mode 1, and grid clicks reload a record only in mode 0.
    ''' </summary>
    Dim lOpcao As Short
    ''' <summary>
    ''' Key of the record last shown or saved. It is set by AtualizaTela, by a successful save and
    ''' by a grid click, and Cancel and btnOk's Finally block use it to reload that record.
    ''' </summary>
    Dim lCodigo As Short
	Dim lSerieECF As String
	Dim lSQl As String
	''' <summary>
	''' Holds the current record: the Localizar methods load its properties, and AtualizaTabela sets
	''' them before Incluir or Alterar.
	''' </summary>
	Dim Aliquota As New CadastroDLL.cAliquota
    ''' <summary>
    ''' Built with the form; its port is opened only around the rate-programming call in
    ''' btnNovo_KeyPress.
    ''' </summary>
    Public lBematechFiscal As Bematech.Fiscal.ECF.ImpressoraFiscal = Bematech.Fiscal.ECF.ImpressoraFiscal.Construir

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Sends every KeyDown on the form to TeclaFuncao, with the Ok and Sair buttons passed
        ' along.
        AddHandler MyBase.KeyDown, AddressOf cadastro_aliquota_KeyDown
    End Sub

    Private Sub cadastro_aliquota_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' The grid is filled and all buttons disabled first. If a last record exists it is shown and
    ''' browse buttons return; otherwise only Novo and Sair are enabled.
    ''' </summary>
    Private Sub cadastro_aliquota_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        CentraForm(Me)
        AtualizaDataGrid()
        DesativaBotoes()

        If Aliquota.LocalizarUltimo = True Then
            AtualizaTela()
            AtivaBotoes()
        Else
            btnNovo.Enabled = True
            btnSair.Enabled = True
        End If

        btnNovo.Focus()
    End Sub
    ''' <summary>
    ''' Browse state: action buttons and grid on, Ok/Cancelar hidden, navigation group shown.
    ''' grpbDados is left disabled by AtualizaTela.
    ''' </summary>
    Private Sub AtivaBotoes()
        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        btnSair.Enabled = True
        dgDados.Enabled = True

        btnOk.Visible = False
        btnCancelar.Visible = False

        txtCodigo.Enabled = True
        grpbMove.Visible = True
        txtCodigo.Enabled = True
    End Sub
    ''' <summary>
    ''' Rebuilds the grid's column style on every call. The style's MappingName and the DataMember
    ''' must both be "Aliquota", and each column's MappingName must match a SELECT column name
    ''' exactly, including the bracketed names with spaces, or the style is not applied.
    ''' </summary>
    Private Sub AtualizaDataGrid()

        Dim grdTableStyle As New System.Windows.Forms.DataGridTableStyle
        grdTableStyle.MappingName = "Aliquota"

        'Cria um DataGridTextBoxColumn, define o nome dele e adiciona a 
        'coleção de coluna do DataGrid
        Dim grdColunaTextQtde As New System.Windows.Forms.DataGridTextBoxColumn

        ' Series is the first column and code the second; dgDados_CurrentCellChanged reads cells 0
        ' and 1 as series and code, so this order must be kept.
        With grdColunaTextQtde
            .MappingName = "Serie ECF"
            .HeaderText = "Série ECF"
            .Width = 110
            .Alignment = HorizontalAlignment.Right
        End With
        grdTableStyle.GridColumnStyles.Add(grdColunaTextQtde)

        'Outro Coluna
        grdColunaTextQtde = New System.Windows.Forms.DataGridTextBoxColumn
        With grdColunaTextQtde
            .MappingName = "Codigo"
            .HeaderText = "Código."
            .Width = 50
            .Alignment = HorizontalAlignment.Right
        End With
        grdTableStyle.GridColumnStyles.Add(grdColunaTextQtde)

        'Outro Coluna
        grdColunaTextQtde = New System.Windows.Forms.DataGridTextBoxColumn
        With grdColunaTextQtde
            .MappingName = "Nome"
            .HeaderText = "Nome da Aliquota"
            .Width = 150
            .Alignment = HorizontalAlignment.Left
        End With
        grdTableStyle.GridColumnStyles.Add(grdColunaTextQtde)

        'Outro Coluna
        grdColunaTextQtde = New System.Windows.Forms.DataGridTextBoxColumn
        With grdColunaTextQtde
            .MappingName = "Codigo Fiscal"
            .HeaderText = "Código Fiscal"
            .Width = 75
            .Alignment = HorizontalAlignment.Center ' Centraliza horizontalmente
        End With
        grdTableStyle.GridColumnStyles.Add(grdColunaTextQtde)

        'Outro Coluna
        grdColunaTextQtde = New System.Windows.Forms.DataGridTextBoxColumn
        With grdColunaTextQtde
            .MappingName = "Aliquota do Imposto"
            .HeaderText = "Alíquota do Imposto."
            .Width = 120
            .Alignment = HorizontalAlignment.Right
        End With
        grdTableStyle.GridColumnStyles.Add(grdColunaTextQtde)
        With dgDados
            ' Clearing first stops repeated refreshes from stacking table styles with the same
            ' mapping name.
            .TableStyles.Clear()
            'Associa o DataGrid do formulário com o TableStyle criado anteriormente
            .TableStyles.Add(grdTableStyle)
            .DataSource = Aliquota.MontaDS("SELECT [Serie ECF], Codigo, Nome, [Codigo Fiscal], [Aliquota do Imposto] FROM Aliquota ORDER BY Codigo")
            .DataMember = "Aliquota"
        End With ' dgDados
    End Sub
    ''' <summary>
    ''' Copies the text boxes into the Aliquota object before Incluir or Alterar. The code is copied
    ''' only when inserting; when editing, txtCodigo is locked and Alterar receives the old key
    ''' separately.
    ''' </summary>
    Private Sub AtualizaTabela()
        Aliquota.SerieECF = txtSerieECF.Text
        If lOpcao = 1 Then Aliquota.Codigo = "" & txtCodigo.Text
        Aliquota.CodigoFiscal = "" & txtCodigoFiscal.Text
        Aliquota.Nome = "" & txtNome.Text
        Aliquota.Aliquota = "" & txtAliquota.Text
    End Sub

    ''' <summary>
    ''' Shows the object's current record and also stores its key in lSerieECF/lCodigo, so a later
    ''' Cancel returns here. The rate is shown with two decimals, so a value of 7 appears as 7.00
    ''' under an en-US culture. grpbDados is disabled so the fields are read-only while browsing.
    ''' </summary>
    Private Sub AtualizaTela()
        lSerieECF = Aliquota.SerieECF
        lCodigo = Aliquota.Codigo
        txtSerieECF.Text = Aliquota.SerieECF
        txtCodigo.Text = FormatNumber(Aliquota.Codigo, 0)
        txtCodigoFiscal.Text = Aliquota.CodigoFiscal
        txtNome.Text = Aliquota.Nome
        txtAliquota.Text = FormatNumber(Aliquota.Aliquota, 2)
        grpbDados.Enabled = False
    End Sub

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
        gFormAberto = False
    End Sub

    ''' <summary>
    ''' Proposes the next code as the last record's code plus one: last code 5 gives 6, and an empty
    ''' table leaves 0 and gives 1. LocalizarUltimo moves the object's cursor but does not touch
    ''' lSerieECF/lCodigo, so Cancel still returns to the record shown before.
    ''' </summary>
    Private Sub Inclui()
        lOpcao = 1
        DesativaBotoes()
        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        txtCodigo.Text = 0
        If Aliquota.LocalizarUltimo = True Then
            txtCodigo.Text = Aliquota.Codigo
        End If
        txtCodigo.Text = FormatNumber(Val(txtCodigo.Text) + 1, 0)

    End Sub
    Private Sub LimpaMSFlexGrid()
    End Sub
    Private Sub LimpaTela()
        txtSerieECF.Text = ""
        txtCodigo.Text = ""
        txtCodigoFiscal.Text = ""
        txtNome.Text = ""
        txtAliquota.Text = ""
    End Sub
    ''' <summary>
    ''' Checks the fields in screen order. The first empty one gets a message and the focus, and the
    ''' function returns False; True is returned only when all four pass. The rate field is not
    ''' checked here.
    ''' </summary>
    Public Function ValidaCampos() As Short
        ValidaCampos = False
        If Trim(txtSerieECF.Text) = "" Then
            MessageBox.Show("Informe o número de série da ECF.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtSerieECF.Focus()
            Exit Function
        End If
        If Val(txtCodigo.Text) <= 0 Then
            MessageBox.Show("Informe o código da alíquota.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigo.Focus()
            Exit Function
        End If
        If txtCodigoFiscal.Text = "" Then
            MessageBox.Show("Informe o código fiscal.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodigoFiscal.Focus()
            Exit Function
        End If
        If Trim(txtNome.Text) = "" Then
            MessageBox.Show("Informe a descrição do imposto.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNome.Focus()
            Exit Function
        End If
        ValidaCampos = True
    End Function

    ''' <summary>
    ''' Edit mode. The code box is locked because AtualizaTabela does not copy the code in mode 2,
    ''' and Alterar finds the record by the remembered key.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAlterar.Click
        GravaAuditoria(1, Me.Name, 3, "")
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

    Private Sub btnAnterior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAnterior.Click
        GravaAuditoria(1, Me.Name, 13, "")
        If Aliquota.LocalizarAnterior = True Then
            AtualizaTela()
        Else
            MessageBox.Show("Início de Arquivo.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnProximo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Drops the typed values and reloads the remembered key. If no record matches, for example
    ''' when nothing had been shown before Novo, the form falls back to the empty state with only
    ''' Novo and Sair.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancelar.Click
        GravaAuditoria(1, Me.Name, 9, "")
        LimpaTela()
        lOpcao = 0
        If Aliquota.LocalizarCodigo(lSerieECF, lCodigo) = True Then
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
    ''' Acts only when a positive code is on screen. The confirmation defaults to No, and after a
    ''' delete the last remaining record is shown.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnExcluir.Click
        GravaAuditoria(1, Me.Name, 4, "")
        If Val(txtCodigo.Text) > 0 Then
            If MessageBox.Show("Deseja excluir este registro?", "Exclusão de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                If Aliquota.Excluir(txtSerieECF.Text, txtCodigo.Text) = True Then
                    LimpaTela()
                    If Aliquota.LocalizarUltimo = True Then
                        AtualizaTela()
                        ' The grid is refreshed on both branches so the deleted row disappears.
                        AtualizaDataGrid()
                    Else
                        AtualizaDataGrid()
                        DesativaBotoes()
                        btnNovo.Enabled = True
                        btnSair.Enabled = True
                        btnNovo.Focus()
                    End If
                Else
                    MessageBox.Show("Não foi possivel excluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    Private Sub btnNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2, "")
        LimpaTela()
        Inclui()
        grpbDados.Enabled = True
        txtCodigoFiscal.Focus()
    End Sub

    ''' <summary>
    ''' Char 3 (Ctrl+C) pressed while Novo has focus programs the typed rate into the fiscal printer
    ''' as an ICMS rate, after a confirmation that defaults to No.
    ''' </summary>
    Private Sub btnNovo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnNovo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 3 Then
            KeyAscii = 0
            If MessageBox.Show("Deseja realmente cadastrar esta alíquota na ECF?", "Cadastro de Alíquota na ECF", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                lBematechFiscal.AbrirPorta()
                Try
                    lBematechFiscal.Inicializacao.ProgramarAliquota(fValidaValor(txtAliquota.Text), Bematech.Fiscal.ECF.Informacoes.Aliquota.TipoAliquota.ICMS)
                Finally
                    lBematechFiscal.FecharPorta()
                End Try
            End If
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Validation runs first, so invalid input keeps the form in edit mode.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        If ValidaCampos = False Then Exit Sub
        Try
            ' Buttons go back to browse state before the store call, so they stay that way even
            ' when the call fails.
            AtivaBotoes()
            If lOpcao = 1 Then
                AtualizaTabela()
                If Aliquota.Incluir = True Then
                    lSerieECF = txtSerieECF.Text
                    lCodigo = Val(txtCodigo.Text)
                Else
                    MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            ElseIf lOpcao = 2 Then
                AtualizaTabela()
                If Aliquota.Alterar(lSerieECF, lCodigo) = True Then
                    lSerieECF = txtSerieECF.Text
                    lCodigo = Val(txtCodigo.Text)
                Else
                    MessageBox.Show("Não foi possível alterar este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' Reached only when nothing threw. After an exception lOpcao keeps 1 or 2, the Finally
            ' reload is skipped and the typed values stay on screen.
            lOpcao = 0
        Catch ex As Exception
            MessageBox.Show(ErrorToString, "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ' Reloads the saved or previous record by key and refreshes the grid so it shows the
            ' new data.
            If lOpcao = 0 Then
                If Aliquota.LocalizarCodigo(lSerieECF, lCodigo) = True Then
                    AtualizaTela()
                    AtualizaDataGrid()
                Else
                    LimpaTela()
                    MessageBox.Show(ErrorToString, "Erro na Atualizaçao dos Dados!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                btnNovo.Focus()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Moves the object's cursor to the first record; focus goes to Próximo so repeated Enter walks
    ''' forward.
    ''' </summary>
    Private Sub btnPrimeiro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrimeiro.Click
        GravaAuditoria(1, Me.Name, 12, "")
        If Aliquota.LocalizarPrimeiro = True Then
            AtualizaTela()
            btnProximo.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' At the end of the records the cursor does not move and focus is sent back to Anterior.
    ''' </summary>
    Private Sub btnProximo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnProximo.Click
        GravaAuditoria(1, Me.Name, 14, "")
        If Aliquota.LocalizarProximo = True Then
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
    ''' Moves to the last record; focus goes to Anterior so the user can walk backward.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUltimo.Click
        GravaAuditoria(1, Me.Name, 15, "")
        If Aliquota.LocalizarUltimo = True Then
            AtualizaTela()
            btnAnterior.Focus()
        Else
            MessageBox.Show("Não há registro.", "Erro de Verificação!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub txtAliquota_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAliquota.Enter
        txtAliquota.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves focus to Ok. Setting KeyAscii to 0 and then Handled drops the keystroke so no
    ''' character is typed. The other fields follow the same chain: series, code, fiscal code, name,
    ''' rate, Ok.
    ''' </summary>
    Private Sub txtAliquota_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquota.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only numeric text is reformatted to two decimals; anything else is left as typed for the
    ''' user to see.
    ''' </summary>
    Private Sub txtAliquota_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAliquota.Leave
        If IsNumeric(txtAliquota.Text) Then
            txtAliquota.Text = FormatNumber(txtAliquota.Text, 2)
        End If
    End Sub

    Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
        txtCodigo.SelectAll()
    End Sub

    ''' <summary>
    ''' After the Enter handling, the key goes through ValidaInteiro before the Handled test.
    ''' </summary>
    Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigoFiscal.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' In insert mode, warns when the series and code pair already exists and puts the focus back
    ''' on the code box. The value itself is not cleared.
    ''' </summary>
    Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
        If lOpcao = 1 And txtCodigo.Text <> "" Then
            If Aliquota.LocalizarCodigo(txtSerieECF.Text, txtCodigo.Text) = True Then
                MessageBox.Show("Já existe alíquota cadastrada com este código." & vbLf & vbLf & "Mude o código informado.", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCodigo.Focus()
            End If
        End If
    End Sub

    Private Sub txtCodigoFiscal_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodigoFiscal.Enter
        txtCodigoFiscal.SelectAll()
    End Sub

    Private Sub txtCodigoFiscal_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoFiscal.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtNome.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtNome_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.Enter
        txtNome.SelectAll()
    End Sub

    Private Sub txtNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtAliquota.Focus()
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A duplicate name within the same series is only a warning. Answering No returns focus to the
    ''' name, and Yes keeps it.
    ''' </summary>
    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        If lOpcao = 1 And txtNome.Text <> "" Then
            If Aliquota.LocalizarNome(txtSerieECF.Text, txtNome.Text) = True Then
                If MessageBox.Show("Existe outra alíquota cadastrada com o mesmo nome." & vbLf & vbLf & "Deseja cadastrar assim mesmo?", "Duplicidade de Registro!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                    txtNome.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtSerieECF_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerieECF.Enter
        txtSerieECF.SelectAll()
    End Sub

    Private Sub txtSerieECF_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSerieECF.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtCodigo.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Only in browse mode: it reads the series and code from the clicked row and reloads that
    ''' record, so the object's cursor and the detail fields follow the grid. It is skipped during
    ''' insert or edit so a grid click cannot overwrite fields being typed.
    ''' </summary>
    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        If lOpcao = 0 Then
            lSerieECF = dgDados.Item(dgDados.CurrentRowIndex, 0)
            lCodigo = Val(dgDados.Item(dgDados.CurrentRowIndex, 1))
            If Aliquota.LocalizarCodigo(lSerieECF, lCodigo) = True Then
                AtualizaTela()
            End If
        End If
    End Sub

    Private Sub cadastro_aliquota_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
