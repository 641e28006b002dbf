' A selection dialog lets the user choose a standard entry of the current company (gEmpresa) in
' one of three ways: by typing its code, by typing or picking its name in the combo, or by Enter
' or double-click on a grid row. Load fills the combo and the grid from the same LancamentoPadrao
' query. Every accept path goes through ValidaCampos, which requires a combo selection and then
' two restriction lookups keyed on the combo text. Only after these pass is an audit record
' written, the code stored in the global gCodigoPadrao and the form closed. Esc and the exit
' handler set gCodigoPadrao to 0, and every close writes a closing audit record.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class InformaLancamentoPadrao
	Inherits System.Windows.Forms.Form

    '*****************************************************************
    ' Variáveis Locais
    '*****************************************************************
    Dim lFlagMovimento As Short
    '
    Dim lOpcao As Integer
    ''' <summary>
    ''' Company captured on first activation and passed to the name and code lookups; it is 0 until
    ''' Activated has run.
    ''' </summary>
    Dim lEmpresa As Integer
    '
    Dim lDataAbertura As Date               'Data da abertura do caixa
    Dim lPeriodo As Integer                 'Período em que o caixa está sendo aberto
    Dim lTipoCaixa As String                'Define se Recebe pessoalmente ou telemarketing
    Dim lIlha As Integer                       'Código da ilha que o Usuário logado está em Operação
    Dim lLancamentoPadrao As Integer        'Código do Lançamento Padrão que está sendo usado
    Dim lSQl As String                      'Variável utilizada para armazena instruções em SQL

    ''' <summary>
    ''' Shared by both restriction checks; after a successful LocalizarCodigo, its Verdadeiro and
    ''' Codigo properties describe the entry found.
    ''' </summary>
    Dim ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa
    ''' <summary>
    ''' Shared by the combo load, the grid and the lookups in the leave and key handlers; after a
    ''' successful LocalizarNome, its Codigo holds the code found.
    ''' </summary>
    Dim LancamentoPadrao As New CadastroDLL.cLancamentoPadrao

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.KeyDown, AddressOf InformaLancamentoPadrao_KeyDown
    End Sub

    Private Sub InformaLancamentoPadrao_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' If the global company changed since the last activation, the flag is reset. Example:
        ' lEmpresa 3 and gEmpresa 5 gives flag 0, so lEmpresa becomes 5 and focus returns to the
        ' code box.
        If gEmpresa <> lEmpresa Then
            lFlagMovimento = 0
        End If

        If lFlagMovimento = 0 Then
            lFlagMovimento = 1
            lEmpresa = gEmpresa
            txtCodigo.Focus()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow  'Cursor padrão de seta padrão
    End Sub
    Private Sub InformaLancamentoPadrao_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        lFlagMovimento = 1
    End Sub
    Private Sub InformaLancamentoPadrao_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Dividing KeyData by &H10000 moves the modifier bits down: Shift gives 1, Control 2 and
        ' Alt 4.
        Dim Shift As Short = eventArgs.KeyData \ &H10000

    End Sub
    Private Sub InformaLancamentoPadrao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim mObjeto As System.Windows.Forms.Form

        '------------------------------------------------------------
        'CENTRALIZA O FORMULÁRIO
        '------------------------------------------------------------
        mObjeto = Me
        Call CentraForm(mObjeto)

        '------------------------------------------------------------
        'GRAVA AUDITORIA
        '------------------------------------------------------------
        GravaAuditoria(1, Me.Name, 1, "")

        ' The combo is bound to the table named LancamentoPadrao in the returned DataSet, with
        ' Codigo as ValueMember, so every later SelectedValue assignment selects by code.
        cboPadrao.DataSource = LancamentoPadrao.MontaDS("SELECT Codigo, Nome FROM LancamentoPadrao WHERE Empresa = " & CStr(gEmpresa) & " ORDER BY Nome").Tables("LancamentoPadrao").DefaultView()
        cboPadrao.DisplayMember = "Nome"
        cboPadrao.ValueMember = "Codigo"

        ' Binding a DataSource selects the first item, so the fields are cleared afterwards to
        ' start with no choice made.
        LimpaTela()

        Call AtualizaDataGrid()
    End Sub
    Private Sub InformaLancamentoPadrao_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
    Private Sub AtualizaDataGrid()
        '*************************************************************************************************************************************
        'FINALIDADE: Atualizar os dados do Grid com os Tipos de Operações
        '*************************************************************************************************************************************
        Dim I As Short
        ' The style's MappingName must equal the grid's DataMember table name, or the grid ignores
        ' these column styles and shows default columns.
        Dim oDataGridTableStyle As New System.Windows.Forms.DataGridTableStyle
        Dim oDataGridTextBoxColumn As System.Windows.Forms.DataGridTextBoxColumn
        Dim oDataSet As New DataSet

        lSQl = "SELECT Codigo, Nome"
        lSQl = lSQl & " FROM LancamentoPadrao"
        lSQl = lSQl & " WHERE Empresa = " & CStr(gEmpresa)
        lSQl = lSQl & " ORDER BY Nome"

        '------------------------------
        'Origem dos dados da tabela
        '------------------------------
        'Seta o Datamember do Tablestyle com o nome da tabela, que está presente no Dataset
        oDataGridTableStyle.MappingName = "LancamentoPadrao"

        '----------------------------------
        'Definições do Tablestyle
        '----------------------------------
        oDataGridTextBoxColumn = New System.Windows.Forms.DataGridTextBoxColumn

        With oDataGridTextBoxColumn
            .MappingName = "Codigo"
            .HeaderText = "Código"
            .Width = 50
            .Alignment = HorizontalAlignment.Right
        End With
        oDataGridTableStyle.GridColumnStyles.Add(oDataGridTextBoxColumn)

        oDataGridTextBoxColumn = New System.Windows.Forms.DataGridTextBoxColumn

        With oDataGridTextBoxColumn
            .MappingName = "Nome"
            .HeaderText = "Nome do Lançamento Padão"
            .Width = 300
        End With
        oDataGridTableStyle.GridColumnStyles.Add(oDataGridTextBoxColumn)


        Try
            'Para definir as propriedades nas Columns Style precisa saber exatamente qual é o nome de cada Coluna
            oDataSet = LancamentoPadrao.MontaDS(lSQl)

            I = oDataSet.Tables(0).Rows.Count

            '-------------------------
            'Seta as definições do datagrid
            '-------------------------
            With dgDados
                ' Clearing first keeps repeated calls from adding a second style with the same
                ' mapping name.
                .TableStyles.Clear()
                .TableStyles.Add(oDataGridTableStyle)
                'Seta o arquivo como origem dos dados
                .DataSource = oDataSet
                'Seta a tabela do arquivo que será a origem dos dados
                .DataMember = "LancamentoPadrao"
            End With

        Catch
            ' Any failure in the query or the binding shows the error text and leaves the grid as
            ' it was.
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Common accept path for Enter and double-click in the grid and Enter in the combo; audit code
    ''' 10 records the code and name before the code is published.
    ''' </summary>
    Private Sub Confirma()
        If ValidaCampos() = True Then
            GravaAuditoria(1, Me.Name, 10, "Codigo:" & txtCodigo.Text & " Nome:" & cboPadrao.Text)

            ' An empty box gives Val 0; CShort raises an overflow error above 32767, a bound that
            ' txtCodigo_Leave checks before it converts.
            gCodigoPadrao = CShort(Val(txtCodigo.Text))

            Me.Close()
        End If
    End Sub
    Private Sub Finaliza()
        ' Closing audit record, code 11, paired with the opening record (code 1) written in Load.
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub
    Private Sub LimpaTela()
        txtCodigo.Text = ""
        ' Both steps are needed: resetting the index alone can leave typed text in an editable
        ' combo.
        cboPadrao.SelectedIndex = -1
        cboPadrao.Text = ""
    End Sub
    Private Sub MarcaCelulas()
        gString = ""
        ' Reads column 0 (Codigo) of the current row. With no current row (-1) or a non-positive
        ' code, the fields stay as they were and Confirma validates them as they stand. Example: a
        ' row with Codigo 12 sets the text to "12" and selects value 12.
        If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
            Me.txtCodigo.Text = CStr(Val(dgDados.Item(dgDados.CurrentRowIndex, 0)))
            Me.cboPadrao.SelectedValue = CShort(Val(txtCodigo.Text))
        End If

    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message and refocuses the
    ''' combo; the result starts as False, so an exception also rejects.
    ''' </summary>
    Function ValidaCampos() As Boolean
        Try
            ValidaCampos = False

            If cboPadrao.SelectedIndex = -1 Then
                MessageBox.Show("Escolha um lançamento padrão.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboPadrao.Focus()
            ElseIf ValidaTipoLancamento() = False Then
                MessageBox.Show("Tipo de lançamento não liberado para este usuário.", "Restrição de Acesso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboPadrao.Focus()
            ElseIf ValidaTipoLancamento2() = False Then
                MessageBox.Show("Tipo de lançamento não liberado para este Usuário.", "Restrição de Acesso!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboPadrao.Focus()
            Else
                ValidaCampos = True
            End If

        Catch
            MessageBox.Show(ErrorToString(), "Erro: ValidaCampos!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Builds a key such as "RESTRINGE:Taxa NIVEL 2" for level 2. If that entry exists, the entry
    ''' is allowed only when its Verdadeiro flag is False; with no entry it is allowed.
    ''' </summary>
    Private Function ValidaTipoLancamento() As Boolean
        Dim lConfiguracaoDiversa As String

        lConfiguracaoDiversa = "RESTRINGE" & ":" & cboPadrao.Text & " NIVEL " & CStr(gNivelAcesso)
        ValidaTipoLancamento = False
        If ConfiguracaoDiversa.LocalizarCodigo(1, lConfiguracaoDiversa) Then
            If ConfiguracaoDiversa.Verdadeiro = False Then
                ValidaTipoLancamento = True
            End If
        Else
            ValidaTipoLancamento = True
        End If
    End Function
    ''' <summary>
    ''' Key without level, e.g. "RESTRINGE:Taxa". If that entry exists, its Codigo acts as a level
    ''' ceiling: with Codigo 3, level 2 passes and level 3 fails. With no entry the check passes.
    ''' </summary>
    Private Function ValidaTipoLancamento2() As Boolean
        Dim lConfiguracaoDiversa As String

        lConfiguracaoDiversa = "RESTRINGE" & ":" & cboPadrao.Text
        ValidaTipoLancamento2 = False
        If ConfiguracaoDiversa.LocalizarCodigo(1, lConfiguracaoDiversa) Then
            If gNivelAcesso < ConfiguracaoDiversa.Codigo Then
                ValidaTipoLancamento2 = True
            End If
        Else
            ValidaTipoLancamento2 = True
        End If
    End Function
	''' <summary>
	''' Same steps as Confirma.
	''' </summary>
	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If ValidaCampos() = True Then
            GravaAuditoria(1, Me.Name, 10, "Codigo:" & txtCodigo.Text & " Nome:" & cboPadrao.Text)

            gCodigoPadrao = CShort(Val(txtCodigo.Text))
			
            Me.Close()
        End If
	End Sub
	
	Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Zero tells the caller that no standard entry was chosen.
        gCodigoPadrao = 0
        Me.Close()
	End Sub
	
	Private Sub cboPadrao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboPadrao.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		' Enter with typed text looks the name up in lEmpresa. On a match it syncs both fields and
		' confirms; with no match nothing happens here, and cboPadrao_Leave reports it when focus
		' moves.
		If KeyAscii = 13 Then
			KeyAscii = 0
			
			If Me.cboPadrao.Text <> "" Then 'Se não foi selecionado uma Opção do ComboBox mas foi digitado um valor, então localiza pelo nome
                If LancamentoPadrao.LocalizarNome(lEmpresa, cboPadrao.Text) = True Then     'Localiza este tipo de encomenda
					Me.cboPadrao.SelectedValue = LancamentoPadrao.Codigo
                    Me.txtCodigo.Text = CStr(LancamentoPadrao.Codigo)

                    Call Confirma()
                End If
			End If
		End If
		
		' Marks the key handled so the Enter character goes no further.
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Turns a typed name into a selection; unknown names are cleared and focus stays on the combo.
	''' </summary>
	Private Sub cboPadrao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPadrao.Leave
		If Me.cboPadrao.Text <> "" Then 'Se não foi selecionado uma Opção do ComboBox mas foi digitado um valor, então localiza pelo nome
            If LancamentoPadrao.LocalizarNome(lEmpresa, cboPadrao.Text) = True Then     'Localiza este tipo de encomenda
                Me.cboPadrao.SelectedValue = LancamentoPadrao.Codigo
                Me.txtCodigo.Text = CStr(LancamentoPadrao.Codigo) 'Se o usuário digitou no combobox, então seta no código
            Else
                MessageBox.Show("Lançamento Padrão não cadastrado.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboPadrao.SelectedIndex = -1
                cboPadrao.Text = ""
                cboPadrao.Focus()
            End If
        End If
    End Sub
	Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
		txtCodigo.SelectAll()
	End Sub
	
	Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		' Enter moves focus to the combo, which runs txtCodigo_Leave to check the code.
		If KeyAscii = 13 Then
			KeyAscii = 0
			
			cboPadrao.Focus()
		End If
		
		' The key is suppressed when KeyAscii is 0 after ValidaInteiro.
		Call ValidaInteiro(KeyAscii)
		
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
        
        ' Empty or non-positive input skips the check and moves on to the combo. Example: "40000"
        ' is positive but above Short.MaxValue, so AndAlso shows the message without calling
        ' CShort.
        If Val(txtCodigo.Text) > 0 Then
            If Val(txtCodigo.Text) <= Short.MaxValue AndAlso LancamentoPadrao.LocalizarCodigo(lEmpresa, CShort(Val(txtCodigo.Text))) = True Then
				cboPadrao.SelectedValue = CShort(Val(txtCodigo.Text))
			Else
                MessageBox.Show("Lançamento Padrão não cadastrado.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboPadrao.SelectedIndex = -1
                cboPadrao.Text = ""
                txtCodigo.Focus()
            End If
		Else
			cboPadrao.Focus()
		End If
	End Sub

    ''' <summary>
    ''' Copies the current row's code into the fields, then runs the normal accept path.
    ''' </summary>
    Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
        Call MarcaCelulas()

        Call Confirma()
    End Sub

	Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter on the grid accepts the current row the same way as a double-click.
        If KeyAscii = 13 Then
            KeyAscii = 0
            
            If KeyAscii = 0 Then
                e.Handled = True
            End If

            Call MarcaCelulas()

            Call Confirma()
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests the release point; a click on a cell makes it current and selects its whole row,
    ''' so MarcaCelulas reads the row clicked.
    ''' </summary>
    Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
        Dim pt As System.Drawing.Point = New System.Drawing.Point(e.X, e.Y)
        Dim objResultadoTeste As Object = pt
        Dim resultadoTeste As DataGrid.HitTestInfo = Me.dgDados.HitTest(objResultadoTeste)

        If (resultadoTeste.Type = DataGrid.HitTestType.Cell) Then
            Me.dgDados.CurrentCell = New DataGridCell(resultadoTeste.Row, resultadoTeste.Column)
            Me.dgDados.Select(resultadoTeste.Row)
        End If
    End Sub

    ''' <summary>
    ''' Compares the message's WParam with Keys.Escape to cancel the dialog; returning False lets
    ''' normal key processing continue.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef Msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        '*****************************************************************************************
        'Captura a tecla funcional pressionada, se for ESC então fecha o formulário
        '*****************************************************************************************
        If Msg.WParam.ToInt32 = System.Windows.Forms.Keys.Escape Then
            gCodigoPadrao = 0
            Me.Close()
        End If
        Return False
    End Function

End Class
