Partial Class cadastro_produto
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents cboGrupo As System.Windows.Forms.ComboBox
    Public WithEvents cboSubGrupo As System.Windows.Forms.ComboBox
    Public WithEvents cboAliquota As System.Windows.Forms.ComboBox
    Friend WithEvents txtDataUltimaCompra As System.Windows.Forms.TextBox
    Friend WithEvents txtDataAcerto As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents cboTCS As System.Windows.Forms.ComboBox
    Public WithEvents cboCombustivel As System.Windows.Forms.ComboBox
    Public WithEvents grpbDados As System.Windows.Forms.GroupBox
    Friend WithEvents grpbCodigo As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grpbDadosEstoque As System.Windows.Forms.GroupBox
    Friend WithEvents dtgEstoque As DataGridTeste
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents grpbMove As System.Windows.Forms.GroupBox
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents txt_quantidade_maxima As System.Windows.Forms.TextBox
    Public WithEvents txt_quantidade_minima As System.Windows.Forms.TextBox
    Public WithEvents lbl_quantidade_estoque As System.Windows.Forms.Label
    Public WithEvents _Label3_4 As System.Windows.Forms.Label
    Public WithEvents _Label3_3 As System.Windows.Forms.Label
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtDescontoEspecial As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents chbImprimeCupomFiscal As System.Windows.Forms.CheckBox
    Public WithEvents txtPercentualComissao As System.Windows.Forms.TextBox
    Public WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents rbtComissaoPercentual As System.Windows.Forms.RadioButton
    Friend WithEvents rbtComissaoValor As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents grpbNFe As System.Windows.Forms.GroupBox
    Public WithEvents txtCstIcms As System.Windows.Forms.TextBox
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents txtCstIpi As System.Windows.Forms.TextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents txtCstCofins As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
#End Region
End Class
