Partial Public Class MovimentoOrdemCompra
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtUnidade As System.Windows.Forms.TextBox

    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents cboFornecedor As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
    Public WithEvents txtCodigoFornecedor As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents txtNumeroOrdem As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents txtNomeComprador As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtNumeroNota As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtData As System.Windows.Forms.TextBox
    Public WithEvents cboProduto As sgp_cadastro.DataGridCombobox.AutoCompletarComboBox
    Public WithEvents txtCodigoProduto As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grbDados2 As System.Windows.Forms.GroupBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtValorCheque As System.Windows.Forms.TextBox
    Public WithEvents txtNumeroCheque As System.Windows.Forms.TextBox
    Public WithEvents txtContaCorrente As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents txtCodigoAgencia As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents txtCodigoBanco As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtValorCarteira As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtValorDuplicata As System.Windows.Forms.TextBox
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents txtNumeroDuplicata As System.Windows.Forms.TextBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents txtDiasAtrazo As System.Windows.Forms.TextBox
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents txtJuros As System.Windows.Forms.TextBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents txtTaxas As System.Windows.Forms.TextBox
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents txtValorFreteTotal As System.Windows.Forms.TextBox
    Public WithEvents Label25 As System.Windows.Forms.Label
#End Region

End Class
