' Stands in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6), which is
' not to be had here: the control arrays the designer files build (LabelArray, ButtonArray,
' GroupBoxArray).
Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>Controls of one array by their VB6 index.</summary>
    Public MustInherit Class BaseControlArray
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Protected ReadOnly Controles As New Dictionary(Of Short, System.Windows.Forms.Control)

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            Container.Add(Me)
        End Sub

        Public Sub SetIndex(ByVal o As System.Windows.Forms.Control, ByVal Index As Short)
            Controles(Index) = o
            LigaEventos(o)
        End Sub

        ' An array whose events the forms handle attaches them here.
        Protected Overridable Sub LigaEventos(ByVal o As System.Windows.Forms.Control)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelArray
        Inherits BaseControlArray

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits BaseControlArray

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub
    End Class

    ''' <summary>Buttons by index; a click on any of them is raised as the array's Click.</summary>
    Public Class ButtonArray
        Inherits BaseControlArray

        Public Event Click As EventHandler

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            MyBase.New(Container)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As System.Windows.Forms.Button
            Get
                Return CType(Controles(Index), System.Windows.Forms.Button)
            End Get
        End Property

        Public Function GetIndex(ByVal o As System.Windows.Forms.Button) As Short
            For Each lPar As KeyValuePair(Of Short, System.Windows.Forms.Control) In Controles
                If lPar.Value Is o Then Return lPar.Key
            Next
            Return -1
        End Function

        Protected Overrides Sub LigaEventos(ByVal o As System.Windows.Forms.Control)
            AddHandler o.Click, AddressOf AoClicar
        End Sub

        Private Sub AoClicar(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(sender, e)
        End Sub
    End Class

End Namespace
