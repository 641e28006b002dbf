' Declares a Windows Forms window for purchase orders: its tab pages, text boxes, labels and
' navigation and action buttons, plus per-instance state fields and the fonts and pen kept for
' drawing printed pages. The controls have no initializer here, so they stay Nothing until the
' constructor runs InitializeComponent. Dispose frees the drawing objects the form creates itself.
Imports System.Data.SqlClient
Imports CadastroDLL
Imports sgp_cadastro.DataGridCombobox


Partial Public Class MovimentoOrdemCompra : Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents txtEmbalagem As System.Windows.Forms.TextBox
    Public WithEvents txtValorUnitario As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Declared WithEvents so its printing events can be handled through Handles clauses on this
    ''' form.
    ''' </summary>
    Public WithEvents mDoc As New System.Drawing.Printing.PrintDocument
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents btnPesquisa As System.Windows.Forms.Button
    Public WithEvents btnCancelar As System.Windows.Forms.Button
    Public WithEvents btnPrimeiro As System.Windows.Forms.Button
    Public WithEvents btnUltimo As System.Windows.Forms.Button
    Public WithEvents btnAnterior As System.Windows.Forms.Button
    Public WithEvents btnProximo As System.Windows.Forms.Button
    Public WithEvents btnExcluir As System.Windows.Forms.Button
    Public WithEvents btnAlterar As System.Windows.Forms.Button
    Public WithEvents btnNovo As System.Windows.Forms.Button
    Public WithEvents txtValorTotal As System.Windows.Forms.TextBox
    Public WithEvents txtQuantidade As System.Windows.Forms.TextBox
    Public WithEvents txtObservacao As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents btnImprimir As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents grbMove As System.Windows.Forms.GroupBox
    Friend WithEvents grbDados As System.Windows.Forms.GroupBox
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents btnSair As System.Windows.Forms.Button

    Dim lFlagMovimento As Short
    Dim lOpcao As Short
    Dim lEmpresa As Short
    Dim lNumero As Integer
    ''' <summary>
    ''' No initializer, so this stays Nothing until some code assigns page arguments to it.
    ''' </summary>
    Dim lE As System.Drawing.Printing.PrintPageEventArgs
    ''' <summary>
    ''' Both fonts are built once per form instance and freed in Dispose, so they must not be used
    ''' after the form is disposed.
    ''' </summary>
    Dim FontTitulo As New Font("Verdana", 15)
    Dim FontNormal As New Font("Verdana", 10)
    Dim lMargemS As Single = 20
    Dim lMargemE As Single = 10
    Dim lAltura As Single = 186
    Dim lLargura As Single = 154
    ''' <summary>
    ''' Black pen, width 0.3; it is owned by the form and freed in Dispose.
    ''' </summary>
    Dim lPenaDesenho As New Pen(Color.FromArgb(0, 0, 0), 0.3)

    Dim Fornecedor As New cFornecedor
    Dim i As New cOrdemCompra
    Dim Produto As New cProduto

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent is called first so the control fields are set before anything else
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only on an explicit Dispose; on the finalizer path
        ' (disposing False) they are skipped.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
            FontTitulo.Dispose()
            FontNormal.Dispose()
            lPenaDesenho.Dispose()
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
