Partial Class MovimentoOrdemCompra
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtNomeFornecedor As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtNomeProduto As System.Windows.Forms.TextBox
End Class
