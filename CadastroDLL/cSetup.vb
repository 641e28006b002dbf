Namespace CadastroDLL

    ''' <summary>The system's setup (table Setup, one row, code 1): the printed form type.</summary>
    Public Class cSetup
        Inherits cTabela

        Property Codigo As Short
        <Coluna("Tipo de Formulario")> Property TipoFormulario As Short

        Sub New()
            MyBase.New("Setup", "Codigo")
        End Sub

    End Class

End Namespace
