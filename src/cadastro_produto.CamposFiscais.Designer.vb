Partial Friend Class cadastro_produto
    Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer"
    Public WithEvents txtCstPis As System.Windows.Forms.TextBox
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents txtCodigoNCM As System.Windows.Forms.TextBox
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents txtCodigoANP As System.Windows.Forms.TextBox
    Public WithEvents txtCEST As System.Windows.Forms.TextBox
    Public WithEvents Label21 As System.Windows.Forms.Label
#End Region
End Class
