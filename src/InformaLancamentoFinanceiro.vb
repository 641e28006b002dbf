' Lets the user pick one financial entry from the LancamentoFinanceiro table by typing its code,
' typing or choosing its name in the combo, or selecting a grid row. The grid and combo are both
' filled from the same Codigo/Nome query through one cLancamentoFinanceiro object, and the code
' box and combo are kept in step through LocalizarCodigo and LocalizarNome. Every confirm path
' goes through ValidaCampos, stores the chosen code in the global gCodigoFinanceiro and closes the
' form. Cancel paths set that global to 0 instead. Audit records are written on load (1), on
' confirm (10) and on close (11).
Option Strict Off
Option Explicit On
Imports CadastroDLL.cLancamentoFinanceiro
Friend Class InformaLancamentoFinanceiro
	Inherits System.Windows.Forms.Form
	
	Private lFlagMovimento As Short
	Private lOpcao As Integer
    Private lEmpresa As Integer
	Private lDataAbertura As Date
	Private lPeriodo As Integer
	Private lTipoCaixa As String
	Private lIlha As Integer
	Private lLancamentoFinanceiro As Integer
	Private lSQl As String
    ''' <summary>
    ''' One shared lookup object serves MontaDS, LocalizarNome and LocalizarCodigo. After
    ''' LocalizarNome succeeds, its Codigo property holds the found code, which the combo handlers
    ''' read.
    ''' </summary>
    Dim LancamentoFinanceiro As New CadastroDLL.cLancamentoFinanceiro

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' The KeyDown handler is attached by hand here rather than through a Handles clause.
		AddHandler MyBase.KeyDown, AddressOf InformaLancamentoFinanceiro_KeyDown
	End Sub

#Region "Procedimento de Formulário"
	Private Sub InformaLancamentoFinanceiro_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Runs on every activation, so focus returns to the code box each time the form comes back
        ' to the front.
        txtCodigo.Focus()
	End Sub

	Private Sub InformaLancamentoFinanceiro_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		CentraForm(Me)
		GravaAuditoria(1,Me.Name,1,"")
        ' Carrega combobox
        cboFinanceiro.DataSource = LancamentoFinanceiro.MontaDS("SELECT Codigo, Nome FROM LancamentoFinanceiro ORDER BY Nome").Tables("LancamentoFinanceiro").DefaultView
        cboFinanceiro.DisplayMember = "Nome"
        cboFinanceiro.ValueMember = "Codigo"

		' The combo is bound before LimpaTela runs, so setting SelectedIndex to -1 there clears
		' the item that data binding selects automatically.
		LimpaTela()
		AtualizaDataGrid()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
	End Sub

	Private Sub InformaLancamentoFinanceiro_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		Finaliza()
	End Sub
#End Region 

#Region "Procedimentos Private"
	Private Sub AtualizaDataGrid()
		Dim tbdLancamentoFinanceiro As System.Windows.Forms.DataGridTableStyle
        Dim dsLancamentoFinanceiro As System.Data.DataSet
        Dim col0 As System.Windows.Forms.DataGridTextBoxColumn
		Dim lLinha As Short

		tbdLancamentoFinanceiro = New System.Windows.Forms.DataGridTableStyle
        dsLancamentoFinanceiro = New System.Data.DataSet
		lSQl = "SELECT Codigo, Nome"
		lSQl = lSQl & " FROM LancamentoFinanceiro"
		lSQl = lSQl & " ORDER BY Nome"

		' MappingName must equal the DataMember set below ("LancamentoFinanceiro", the table name
		' MontaDS produces, as the Load query also relies on). Otherwise the grid ignores this
		' style and shows default columns.
		tbdLancamentoFinanceiro.MappingName = "LancamentoFinanceiro"

        col0 = New System.Windows.Forms.DataGridTextBoxColumn
        With col0
            .MappingName = "Codigo"
            .HeaderText = "Código"
            .Width = 50
            .Alignment = System.Windows.Forms.HorizontalAlignment.Right
        End With
		tbdLancamentoFinanceiro.GridColumnStyles.Add(col0)

        col0 = New System.Windows.Forms.DataGridTextBoxColumn
        With col0
            .MappingName = "Nome"
            .HeaderText = "Nome do Lançamento Padão"
            .Width = 300
        End With
		tbdLancamentoFinanceiro.GridColumnStyles.Add(col0)
		Try

            dsLancamentoFinanceiro = LancamentoFinanceiro.MontaDS(lSQl)
            lLinha = dsLancamentoFinanceiro.Tables(0).Rows.Count
			With dgDados

                ' Styles are cleared first because the DataGrid rejects a second style with the
                ' same MappingName if this method runs again.
                .TableStyles.Clear()
                .TableStyles.Add(tbdLancamentoFinanceiro)
                .DataSource = dsLancamentoFinanceiro
				.DataMember = "LancamentoFinanceiro"

			End With
		Catch ex As Exception
			' On failure the grid keeps whatever it showed before and the user only sees the error
			' text.
			MessageBox.Show(ErrorToString(),"Erro: AtualizaDataGrid!",System.Windows.Forms.MessageBoxButtons.OK,System.Windows.Forms.MessageBoxIcon.Exclamation)
		Finally
			
		End Try
	End Sub
	Private Sub Confirma()
		If ValidaCampos Then
		
			GravaAuditoria(1,Me.Name,10,"Codigo:"& txtCodigo.Text & " Nome:"& cboFinanceiro.Text)
            ' The result leaves the form only through this global. Val turns an empty box into 0
            ' and "12abc" into 12.
            gCodigoFinanceiro = Val(txtCodigo.Text)
			Me.Close
		End If
	End Sub
	Private Sub Finaliza()
		' Called from the Closed handler, so audit event 11 is written however the form is closed,
		' including after a confirm.
		GravaAuditoria(1,Me.Name,11,"")
	End Sub
	Private Sub LimpaTela()
		txtCodigo.Text = ""
		cboFinanceiro.SelectedIndex = -1
		cboFinanceiro.Text = ""
	End Sub
	Private Sub MarcaCelulas()
		gString = ""
		' Val of column 0 must be positive, so a new or empty row (Val 0) does not change the
		' current selection.
		If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
		
			txtCodigo.Text = Val(dgDados.Item(dgDados.CurrentRowIndex, 0))
            ' CShort throws for codes outside the Short range (above 32767).
            cboFinanceiro.SelectedValue = CShort(Val(txtCodigo.Text))

		End If
	End Sub
	Function ValidaCampos() As Boolean
		Try
			ValidaCampos = False
			' Only the combo selection is checked; the code box is not validated here.
			If cboFinanceiro.SelectedIndex = -1 Then
				MessageBox.Show("Escolha um lançamento financeiro.", "Dados Incompleto!",System.Windows.Forms.MessageBoxButtons.OK,MessageBoxIcon.Information)
				cboFinanceiro.Focus()
			Else
				ValidaCampos = True
			End If
		Catch ex As Exception
			MessageBox.Show(ErrorToString(),"Erro: ValidaCampos!",System.Windows.Forms.MessageBoxButtons.OK,System.Windows.Forms.MessageBoxIcon.Exclamation)
		Finally
		End Try
	End Function
#End Region 

#Region "Tratamento dos Botões"
	''' <summary>
	''' Repeats the Confirma steps inline.
	''' </summary>
	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If ValidaCampos Then
			GravaAuditoria(1,Me.Name,10,"Codigo:"& txtCodigo.Text & " Nome:"& cboFinanceiro.Text)
            gCodigoFinanceiro = Val(txtCodigo.Text)
			Me.Close
		End If
	End Sub
	Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' 0 is the cancel value callers read from gCodigoFinanceiro.
        gCodigoFinanceiro = 0
		Me.Close
	End Sub
#End Region

#Region "Eventos de Combo"
	Private Sub cboFinanceiro_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFinanceiro.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		' Enter confirms directly when the typed name is found. An unknown name does nothing here
		' and is reported by the Leave handler instead.
		If KeyAscii = 13 Then
			KeyAscii = 0
            If cboFinanceiro.Text <> "" Then
                If LancamentoFinanceiro.LocalizarNome(cboFinanceiro.Text) Then
                    cboFinanceiro.SelectedValue = LancamentoFinanceiro.Codigo
                    txtCodigo.Text = CStr(LancamentoFinanceiro.Codigo)
                    Confirma()
                End If
            End If
		End If
		' Setting KeyAscii to 0 marks the key as handled, so Enter is not passed on to the combo.
		If KeyAscii = 0 Then
			e.Handled = True
		End If
	End Sub
	Private Sub cboFinanceiro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFinanceiro.Leave
        ' An empty combo is left alone, so the user can tab out without choosing.
        If cboFinanceiro.Text <> "" Then
            If LancamentoFinanceiro.LocalizarNome(cboFinanceiro.Text) Then
                cboFinanceiro.SelectedValue = LancamentoFinanceiro.Codigo
                txtCodigo.Text = CStr(LancamentoFinanceiro.Codigo)
            Else
                MessageBox.Show("Lançamento financeiro não cadastrado.", "Atenção!", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Clearing both the index and the text makes ValidaCampos reject the form until a
                ' valid name is chosen.
                cboFinanceiro.SelectedIndex = -1
                cboFinanceiro.Text = ""
                cboFinanceiro.Focus()
            End If
        End If
	End Sub
#End Region 

#Region "Eventos de Código"
	Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
		txtCodigo.SelectAll()
	End Sub
	Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
		' Enter moves focus to the combo, which triggers txtCodigo_Leave and its lookup.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			cboFinanceiro.Focus()
		End If
		' Any KeyAscii left at 0 after ValidaInteiro is marked handled below, so the character
		' never reaches the box.
		ValidaInteiro(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
		' A code of 0 or an empty box skips the lookup and just moves on to the combo.
		If Val(txtCodigo.Text) > 0 Then
            If LancamentoFinanceiro.LocalizarCodigo(Val(txtCodigo.Text)) Then
                ' The combo shows the matching name by value, not by index.
                cboFinanceiro.SelectedValue = CShort(Val(txtCodigo.Text))
            Else
                MessageBox.Show("Lançamento financeiro não cadastrado.", "Atenção!", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboFinanceiro.SelectedIndex = -1
                cboFinanceiro.Text = ""
                ' Focus stays in the code box until a known code or an empty value is entered.
                txtCodigo.Focus()
            End If
		Else
			cboFinanceiro.Focus()
		End If
	End Sub
#End Region 

#Region "Eventos de Data Grid"
	Private Sub dgDados_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
		MarcaCelulas()
		Confirma()
	End Sub
	Private Sub dgDados_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			' KeyAscii is always 0 at this point, so Enter is always swallowed before the row is
			' confirmed.
			If KeyAscii = 0 Then
				e.Handled = True
			End If
			MarcaCelulas()
			Confirma()
		End If
	End Sub
	''' <summary>
	''' Makes a click anywhere in a cell select the whole row and the current cell. MarcaCelulas
	''' reads CurrentRowIndex, so a later double-click or Enter uses the clicked row.
	''' </summary>
	Private Sub dgDados_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
		Dim pt As Point = New Point(e.X, e.Y)
		Dim hti As DataGrid.HitTestInfo = dgDados.HitTest(pt)
		If hti.Type = DataGrid.HitTestType.Cell Then
			dgDados.CurrentCell = New DataGridCell(hti.Row, hti.Column)
			dgDados.Select(hti.Row)
		End If
	End Sub
#End Region 

#Region "Tratamento de pressionamento de tecla"
	Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
		' The key is read from the message's WParam rather than from keyData. Escape cancels just
		' like btnSair by storing 0.
		If CType(msg.WParam.ToInt32, Keys) = Keys.Escape Then
            gCodigoFinanceiro = 0
			Me.Close
		End If
	End Function
#End Region 

	Private Sub InformaLancamentoFinanceiro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		' Esc é tratado em ProcessCmdKey; a tela não tem outras teclas de função.
	End Sub
End Class
