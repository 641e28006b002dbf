''' <summary>
''' DataGrid das grades de digitação. Enter passa à coluna seguinte da mesma linha e, da última
''' coluna, volta à coluna 0 da mesma linha: cada formulário decide no CurrentCellChanged quando
''' descer para a linha seguinte ("Enter na última coluna desloca para próxima Célula").
''' </summary>
Public Class DataGridTeste
    Inherits System.Windows.Forms.DataGrid

    ''' <summary>A new source keeps the grid's DataMember when it has that member, as .NET's
    ''' DataGrid does (Mono's drops it, and with it the table style's columns); a source without
    ''' it (a DataView after a DataSet's table) is bound alone, as in .NET.</summary>
    Public Shadows Property DataSource() As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal Value As Object)
            Dim lMembro As String = DataMember
            If Value IsNot Nothing AndAlso lMembro <> "" Then
                Try
                    Dim lGerente As BindingManagerBase = BindingContext(Value, lMembro)
                Catch
                    lMembro = ""
                End Try
            End If
            SetDataBinding(Value, lMembro)
        End Set
    End Property

    Private mNoEvento As Boolean
    Private mMesmaCelula As Boolean

    ''' <summary>Mono's DataGrid ignores a cell set while it raises CurrentCellChanged, where the
    ''' forms move the cursor on, and edits the cell after it, taking back the focus a form gave
    ''' elsewhere: such a cell is set, and such a focus given back, as soon as the event is over.</summary>
    Public Shadows Property CurrentCell() As DataGridCell
        Get
            Return MyBase.CurrentCell
        End Get
        Set(ByVal Value As DataGridCell)
            If mNoEvento Then
                BeginInvoke(New Action(Sub() CurrentCell = Value))
            Else
                MyBase.CurrentCell = Value
            End If
        End Set
    End Property

    Protected Overrides Sub OnCurrentCellChanged(ByVal e As System.EventArgs)
        If mMesmaCelula Then Return
        Dim lComFoco As Boolean = ContainsFocus
        mNoEvento = True
        MyBase.OnCurrentCellChanged(e)
        mNoEvento = False
        Dim lFoco As Control = FindForm()?.ActiveControl
        If lComFoco And Not ContainsFocus And lFoco IsNot Nothing Then BeginInvoke(New Action(Sub() lFoco.Focus()))
    End Sub

    ''' <summary>Mono's DataGrid begins the new row when the cursor moves onto it, not when the grid
    ''' is entered there (an empty list, a new row left untouched): the cursor is set on it again,
    ''' so that what is typed first has its row. The cell stays the same, so no CurrentCellChanged
    ''' is raised, as in .NET (Mono raises one, which a form takes for a move of the cursor).</summary>
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        If Not mMesmaCelula AndAlso Not Me.ReadOnly AndAlso DataSource IsNot Nothing AndAlso CurrentRowIndex = BindingContext(DataSource, DataMember).Count Then
            mMesmaCelula = True
            MyBase.CurrentCell = CurrentCell
            mMesmaCelula = False
        End If
        MyBase.OnEnter(e)
    End Sub

    ''' <summary>Mono's DataGrid keeps a new row the cursor has only moved across: leaving the grid on a
    ''' new row with nothing typed in it drops the row, as .NET's does. What is typed in the cell being
    ''' edited reaches the row only as the grid ends the edit, after this: a text box typed in counts.</summary>
    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        Dim lGerente As BindingManagerBase = If(DataSource Is Nothing, Nothing, BindingContext(DataSource, DataMember))
        If lGerente IsNot Nothing AndAlso lGerente.Position >= 0 AndAlso TypeOf lGerente.Current Is DataRowView AndAlso CType(lGerente.Current, DataRowView).IsNew AndAlso CType(lGerente.Current, DataRowView).Row.ItemArray.All(AddressOf IsDBNull) AndAlso Controls.OfType(Of DataGridTextBox).All(Function(c) c.IsInEditOrNavigateMode) Then lGerente.CancelCurrentEdit()
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter And Not Me.DataSource Is Nothing Then
            Dim lGerente As CurrencyManager = CType(Me.BindingContext(Me.DataSource, Me.DataMember), CurrencyManager)
            Dim lTabela As String = CType(lGerente.List, System.ComponentModel.ITypedList).GetListName(Nothing)
            Dim lColunas As Integer = lGerente.GetItemProperties().Count
            If Me.TableStyles.Contains(lTabela) Then lColunas = Me.TableStyles(lTabela).GridColumnStyles.Count
            If lColunas > 0 Then
                Me.CurrentCell = New DataGridCell(Me.CurrentCell.RowNumber, (Me.CurrentCell.ColumnNumber + 1) Mod lColunas)
                Return True
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
