' Lets the user pick a financial carrier and returns the choice through the global
' gPortadorFinanceiro. The combo box and the grid both list carriers that belong to company
' gEmpresa or to company 0, ordered by name. The user can choose by typing a code, by typing a
' name in the combo, or by picking a grid row. Each of these paths fills txtCodigo and the combo
' before Confirma copies the code to the global and closes the form. Cancelling with Esc or Sair
' sets the global to 0, and closing writes an audit entry.
Option Strict Off
Option Explicit On

Imports sgp_cadastro.sgp_variaveis_globais

Friend Class InformaPortadorFinanceiro
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds the SQL text. Load and AtualizaDataGrid each rebuild it before use, so neither depends
	''' on the other's value.
	''' </summary>
	Private lSQl As String
	''' <summary>
	''' Data object used both to run the list queries and to look up single carriers by code or by
	''' name. LocalizarNome also fills its Codigo property.
	''' </summary>
	Private PortadorFinanceiro As New CadastroDLL.cPortadorFinanceiro()
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		AddHandler MyBase.KeyDown, AddressOf InformaPortadorFinanceiro_KeyDown
	End Sub
	
	''' <summary>
	''' Runs on every activation, so focus goes back to the code box whenever the form regains
	''' focus.
	''' </summary>
	Private Sub InformaPortadorFinanceiro_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		txtCodigo.Focus()
	End Sub
	
	Private Sub InformaPortadorFinanceiro_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		CentraForm(Me)
		GravaAuditoria(1, Me.Name, 1, "")
		
		' Rows with Empresa = 0 are included alongside the current company's rows, so they appear
		' for every company.
		lSQl = "SELECT Codigo, Nome FROM PortadorFinanceiro"
		lSQl = lSQl & " WHERE Empresa = " & gEmpresa
		lSQl = lSQl & " OR Empresa = " & 0
		lSQl = lSQl & " ORDER BY Nome"
		
		' MontaDS must return a table named PortadorFinanceiro. The combo shows Nome and uses
		' Codigo as SelectedValue, which the code and grid paths rely on.
		cboFinanceiro.DataSource = PortadorFinanceiro.MontaDS(lSQl).Tables("PortadorFinanceiro").DefaultView
		cboFinanceiro.DisplayMember = "Nome"
		cboFinanceiro.ValueMember = "Codigo"
		
		LimpaTela()
		AtualizaDataGrid()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
		
		' While the form is open, an unset global defaults to carrier 1. Confirm, Esc or Sair then
		' overwrite it.
		If gPortadorFinanceiro = 0 Then
			gPortadorFinanceiro = 1
		End If
		
	End Sub
	
	Private Sub InformaPortadorFinanceiro_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		
		Finaliza()
		
	End Sub
	
	Private Sub AtualizaDataGrid()
		Dim dataset As System.Data.DataSet
		Dim ts As New DataGridTableStyle
		Dim I As Short
		
		dataset = New System.Data.DataSet
		
		lSQl = "SELECT Codigo, Nome FROM PortadorFinanceiro"
		lSQl = lSQl & " WHERE Empresa = " & gEmpresa
		lSQl = lSQl & " OR Empresa = " & 0
		lSQl = lSQl & " ORDER BY Nome"
		
		' MappingName must match the table name from MontaDS and the DataMember below, otherwise
		' the column styles are ignored.
		ts.MappingName = "PortadorFinanceiro"
		
		Dim col As New DataGridTextBoxColumn
		With col
			.MappingName = "Codigo"
			.HeaderText = "Código"
			.Width = 50
			.Alignment = HorizontalAlignment.Right
		End With
		ts.GridColumnStyles.Add(col)
		
		col = New DataGridTextBoxColumn
		With col
			.MappingName = "Nome"
			.HeaderText = "Nome do Portador Financeiro"
			.Width = 300
		End With
		ts.GridColumnStyles.Add(col)
		
		Try
			
			' A query failure jumps to the Catch block, which reports the error and leaves the
			' grid as it was.
			dataset = PortadorFinanceiro.MontaDS(lSQl)
			
			'Verifica quantidade de registros retornados
			I = dataset.Tables(0).Rows.Count
			
			With dgDados
				.TableStyles.Clear()
				.TableStyles.Add(ts)
				.DataSource = dataset
				.DataMember = "PortadorFinanceiro"
			End With
		Catch
			MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Finally
			
		End Try
	End Sub
	
	''' <summary>
	''' Shared by the combo's Enter key and the grid. Nothing is confirmed unless the combo has a
	''' selected item, and txtCodigo then supplies the code written to the global.
	''' </summary>
	Private Sub Confirma()
		If ValidaCampos() Then
			GravaAuditoria(1, Me.Name, 10, "Codigo:" & txtCodigo.Text & " Nome:" & cboFinanceiro.Text)
			gPortadorFinanceiro = CShort(Val(txtCodigo.Text))
			Me.Close()
		End If
		
	End Sub
	
	Private Sub Finaliza()
		' Audit entry 11 marks closing, pairing with entry 1 written on load and entry 10 written
		' on confirm.
		GravaAuditoria(1, Me.Name, 11, "")
	End Sub
	
	Private Sub LimpaTela()
		
		txtCodigo.Text = ""
		cboFinanceiro.SelectedIndex = -1
		cboFinanceiro.Text = ""
		
	End Sub
	
	Private Sub MarcaCelulas()
		
		gString = ""
		
		' Column 0 is Codigo. For a current row showing 7, txtCodigo becomes "7" and the combo
		' selects value 7. A row whose code is empty or 0 leaves both fields untouched.
		If dgDados.CurrentRowIndex >= 0 AndAlso Val(dgDados.Item(dgDados.CurrentRowIndex, 0)) > 0 Then
			txtCodigo.Text = CStr(Val(dgDados.Item(dgDados.CurrentRowIndex, 0)))
			cboFinanceiro.SelectedValue = CShort(Val(txtCodigo.Text))
		End If
		
	End Sub
	
	Public Function ValidaCampos() As Boolean
		Try
			ValidaCampos = False
			
			' Only the combo selection is checked. The code box is assumed to be in sync because
			' every selection path sets both.
			If cboFinanceiro.SelectedIndex = -1 Then
				MessageBox.Show("Escolha um portador financeiro.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				cboFinanceiro.Focus()
			Else
				ValidaCampos = True
			End If
			
		Catch
			
			MessageBox.Show(ErrorToString(), "Erro: ValidaCampos!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			
		Finally
			
		End Try
	End Function
	
	Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		If ValidaCampos() Then
			GravaAuditoria(1, Me.Name, 10, "Codigo:" & txtCodigo.Text & " Nome:" & cboFinanceiro.Text)
			gPortadorFinanceiro = CShort(Val(txtCodigo.Text))
			Me.Close()
		End If
		
	End Sub
	
	Private Sub btnSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		gPortadorFinanceiro = 0
		Me.Close()
	End Sub
	
	Private Sub cboFinanceiro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFinanceiro.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		' Enter runs a name lookup. On a match it fills both fields and confirms. An unknown name
		' does nothing here and is reported when the combo loses focus.
		If KeyAscii = 13 Then
			KeyAscii = 0
			If cboFinanceiro.Text <> "" Then
				If PortadorFinanceiro.LocalizarNome(cboFinanceiro.Text) Then
					cboFinanceiro.SelectedValue = PortadorFinanceiro.Codigo
					txtCodigo.Text = CStr(PortadorFinanceiro.Codigo)
					Confirma()
				End If
			End If
		End If
		
		' Suppressing Enter stops the combo from processing the key itself.
		If KeyAscii = 0 Then e.Handled = True
		
	End Sub
	
	Private Sub cboFinanceiro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFinanceiro.Leave
		
		If cboFinanceiro.Text <> "" Then
			If PortadorFinanceiro.LocalizarNome(cboFinanceiro.Text) Then
				cboFinanceiro.SelectedValue = PortadorFinanceiro.Codigo
				txtCodigo.Text = CStr(PortadorFinanceiro.Codigo)
			Else
				MessageBox.Show("Portador financeiro não cadastrado.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
				' An unknown name clears the combo and keeps focus there until a valid name or an
				' empty text is given.
				cboFinanceiro.SelectedIndex = -1
				cboFinanceiro.Text = ""
				cboFinanceiro.Focus()
			End If
		End If
		
	End Sub
	
	Private Sub txtCodigo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Enter
		txtCodigo.SelectAll()
	End Sub
	
	Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If KeyAscii = 13 Then
			' Enter only moves focus to the combo, and that triggers txtCodigo_Leave validation.
			' The code is not confirmed directly.
			KeyAscii = 0
			cboFinanceiro.Focus()
		End If
		
		ValidaInteiro(KeyAscii)
		
		' A key left at 0 is swallowed, so Enter is never inserted into the text box.
		If KeyAscii = 0 Then eventArgs.Handled = True
		
	End Sub
	
	Private Sub txtCodigo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCodigo.Leave
        If Val(txtCodigo.Text) > 0 Then
            ' The range test runs before CShort, so a code such as "40000" shows the
            ' not-registered message instead of overflowing.
            If Val(txtCodigo.Text) <= Short.MaxValue AndAlso PortadorFinanceiro.LocalizarCodigo(CShort(Val(txtCodigo.Text))) Then
                cboFinanceiro.SelectedValue = CShort(Val(txtCodigo.Text))
            Else
                MessageBox.Show("Portador financeiro não cadastrado.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cboFinanceiro.SelectedIndex = -1
                cboFinanceiro.Text = ""
                txtCodigo.Focus()
            End If
        Else
            ' An empty code or 0 skips the lookup and lets the user choose by name instead.
            cboFinanceiro.Focus()
        End If
    End Sub

	
	Private Sub dgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.DoubleClick
		MarcaCelulas()
		Confirma()
	End Sub
	
	
	Private Sub dgDados_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgDados.KeyPress
		Dim KeyAscii As Short = Asc(e.KeyChar)
		
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Enter is marked handled before the current row is copied and confirmed, the same
			' path a double-click takes.
			If KeyAscii = 0 Then e.Handled = True
			MarcaCelulas()
			Confirma()
		End If
	End Sub
	
	Private Sub dgDados_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDados.MouseUp
		Dim pt As New Point(e.X, e.Y)
		Dim hti As DataGrid.HitTestInfo = dgDados.HitTest(pt)
		
		' Only clicks on a cell move the current row. MarcaCelulas reads the current row, so this
		' makes a later Enter act on the clicked row.
		If hti.Type = DataGrid.HitTestType.Cell Then
			dgDados.CurrentCell = New DataGridCell(hti.Row, hti.Column)
			dgDados.Select(hti.Row)
		End If
	End Sub
	
	Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
		
		' Esc cancels just as Sair does, by clearing the global to 0 before closing.
		If msg.WParam.ToInt32 = CInt(System.Windows.Forms.Keys.Escape) Then
			gPortadorFinanceiro = 0
			Me.Close()
		End If
		
	End Function

    Private Sub InformaPortadorFinanceiro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Esc é tratado em ProcessCmdKey; a tela não tem outras teclas de função.
    End Sub
End Class
