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
