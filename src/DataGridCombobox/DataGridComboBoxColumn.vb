Namespace DataGridCombobox
    ''' <summary>
    ''' Coluna de grade editada numa NoKeyUpCombo. A linha guarda o ValueMember (o código) e a
    ''' célula mostra e lê o DisplayMember (o nome): Item(linha, coluna) devolve o nome, ou DBNull
    ''' quando o código não está na lista, e gravar um nome grava o código dele.
    ''' ColumnComboBox.DataSource é um DataView.
    ''' </summary>
    Public Class DataGridComboBoxColumn
        Inherits DataGridTextBoxColumn

        Public WithEvents ColumnComboBox As New NoKeyUpCombo
        Private WithEvents lGrade As DataGrid
        Private lOrigem As CurrencyManager
        Private lLinha As Integer
        Private lPreenchendo As Boolean
        Private lEditando As Boolean

        Public Sub New()
            MyBase.New()
            ColumnComboBox.Visible = False
        End Sub

        ''' <summary>
        ''' Põe a combo sobre a célula no lugar da caixa de texto, já com o nome da linha.
        ''' </summary>
        Protected Overloads Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
            MyBase.Edit(source, rowNum, bounds, [readOnly], instantText, cellIsVisible)
            If [readOnly] Or Not cellIsVisible Then Return
            lOrigem = source
            lLinha = rowNum
            lGrade = Me.DataGridTableStyle.DataGrid
            lPreenchendo = True
            ColumnComboBox.Parent = lGrade
            ColumnComboBox.Bounds = New Rectangle(bounds.X, bounds.Y, bounds.Width, ColumnComboBox.Height)
            ColumnComboBox.SelectedIndex = ColumnComboBox.FindStringExact(Me.TextBox.Text)
            ColumnComboBox.Text = Me.TextBox.Text
            lPreenchendo = False
            lEditando = instantText IsNot Nothing
            Me.TextBox.Visible = False
            ColumnComboBox.Visible = True
            ColumnComboBox.BringToFront()
            ColumnComboBox.Focus()
        End Sub

        Protected Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean
            GravaCombo()
            Return True
        End Function

        Protected Overrides Sub Abort(ByVal rowNum As Integer)
            lEditando = False
            ColumnComboBox.Hide()
            MyBase.Abort(rowNum)
        End Sub

        Protected Overrides Sub ConcedeFocus()
            ColumnComboBox.Hide()
            MyBase.ConcedeFocus()
        End Sub

        Protected Overrides Function GetColumnValueAtRow(ByVal source As CurrencyManager, ByVal rowNum As Integer) As Object
            Return Procura(MyBase.GetColumnValueAtRow(source, rowNum), ColumnComboBox.ValueMember, ColumnComboBox.DisplayMember)
        End Function

        Protected Overrides Sub SetColumnValueAtRow(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal value As Object)
            MyBase.SetColumnValueAtRow(source, rowNum, Procura(value, ColumnComboBox.DisplayMember, ColumnComboBox.ValueMember))
        End Sub

        ''' <summary>
        ''' Grava na linha em edição o item escolhido ou digitado na combo, uma vez só por edição.
        ''' </summary>
        Private Sub GravaCombo()
            If lEditando Then
                lEditando = False
                SetColumnValueAtRow(lOrigem, lLinha, ColumnComboBox.Text)
            End If
            ColumnComboBox.Hide()
        End Sub

        ''' <summary>
        ''' Valor de pColunaRetorno da linha da lista cujo pColunaBusca é pValor; DBNull se não há.
        ''' </summary>
        Private Function Procura(ByVal pValor As Object, ByVal pColunaBusca As String, ByVal pColunaRetorno As String) As Object
            Dim lLinhaLista As DataRowView
            If pValor Is Nothing OrElse IsDBNull(pValor) OrElse ColumnComboBox.DataSource Is Nothing Then Return DBNull.Value
            For Each lLinhaLista In CType(ColumnComboBox.DataSource, DataView)
                If Not IsDBNull(lLinhaLista(pColunaBusca)) AndAlso CStr(lLinhaLista(pColunaBusca)) = CStr(pValor) Then Return lLinhaLista(pColunaRetorno)
            Next
            Return DBNull.Value
        End Function

        Private Sub ColumnComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnComboBox.TextChanged
            If Not lPreenchendo And ColumnComboBox.Visible Then
                lEditando = True
                Me.ColumnStartedEditing(ColumnComboBox)
            End If
        End Sub

        Private Sub ColumnComboBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnComboBox.Leave
            GravaCombo()
        End Sub

        Private Sub lGrade_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles lGrade.Scroll
            ColumnComboBox.Hide()
        End Sub

    End Class
End Namespace
