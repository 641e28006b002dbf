Partial Friend Class cadastro_cliente
    Inherits System.Windows.Forms.Form

    Public WithEvents cboUnidadeFederacao As System.Windows.Forms.ComboBox
    Public WithEvents chbDescontoEspecial As System.Windows.Forms.CheckBox
    Public WithEvents cboCidade As System.Windows.Forms.ComboBox
End Class
