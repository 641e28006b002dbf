''' <summary>The screens: each designer reads its images, icon and masked boxes from its form's resources.</summary>
Public Class FormulariosTests

    ''' <summary>
    ''' Telas.Atende runs before every test, since xUnit builds a new instance per test.
    ''' </summary>
    Public Sub New()
        Telas.Atende()
    End Sub

    <Fact>
    Public Sub TodoFormularioSeCriaComSeusRecursos()
        Dim lFalhas As New List(Of String)
        ' Each concrete Form with a parameterless constructor is built and disposed.
        For Each lTipo As Type In Reflection.Assembly.Load("sgp_cadastro").GetTypes()
            If lTipo.IsSubclassOf(GetType(Form)) AndAlso Not lTipo.IsAbstract AndAlso lTipo.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                Try
                    CType(Activator.CreateInstance(lTipo), Form).Dispose()
                Catch ex As Exception
                    ' Activator wraps constructor errors in an outer exception, so the inner one
                    ' is reported, and every failure is collected for one message.
                    lFalhas.Add(lTipo.Name & ": " & If(ex.InnerException, ex).ToString())
                End Try
            End If
        Next
        Assert.True(lFalhas.Count = 0, String.Join(vbLf, lFalhas))
    End Sub

End Class
