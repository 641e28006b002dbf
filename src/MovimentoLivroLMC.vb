Option Strict Off
Option Explicit On

''' <summary>
''' A page of the fuel movement book (LMC) for a fuel and a day: the stock measured in the fuel's
''' tanks at the opening, plus the litres received, less the litres sold through the nozzles, is
''' the book stock. The closing stock of each tank is measured and typed here, and saved as the
''' tank's measurement of the next day (its opening); the loss or gain is the closing less the book
''' stock. The user "L.M.C." works on the book's own tables (_LMC), as the reports read them.
''' </summary>
Friend Class MovimentoLivroLMC
    Inherits System.Windows.Forms.Form

    Private Combustivel As New CadastroDLL.cCombustivel
    Private EntradaCombustivel As New CadastroDLL.cEntradaCombustivel
    Private MedicaoCombustivel As New CadastroDLL.cMedicaoCombustivel
    Private MovimentoBomba As New CadastroDLL.cMovimentoBomba
    Private TanqueCombustivel As New CadastroDLL.cTanqueCombustivel

    ''' <summary>The page shown: its day and fuel, its book stock, and the fuel's tanks with their closing.</summary>
    Private lData As Date
    Private lCombustivel As String
    Private lEscritural As Decimal
    Private Grade As DataTable

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.KeyDown, AddressOf MovimentoLivroLMC_KeyDown
    End Sub

    Private Sub MovimentoLivroLMC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1, "")
        If gNomeUsuario = "L.M.C." Then
            EntradaCombustivel.NomeTabela = "Entrada_Combustivel_LMC"
            MedicaoCombustivel.NomeTabela = "MedicaoCombustivelLMC"
            MovimentoBomba.NomeTabela = "Movimento_Bomba_LMC"
        End If
        ' The page written is usually yesterday's, whose closing is measured today.
        txtData.Text = Format(Today.AddDays(-1), "dd/MM/yyyy")

        Dim lEstilo As New DataGridTableStyle With {.MappingName = "Grade"}
        lEstilo.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = "Numero do Tanque", .HeaderText = "Tanque", .Width = 60, .ReadOnly = True})
        lEstilo.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = "Quantidade", .HeaderText = "Estoque de Fechamento", .Width = 140, .Format = "n"})
        dgDados.TableStyles.Add(lEstilo)

        cboCombustivel.DisplayMember = "Nome"
        cboCombustivel.ValueMember = "Codigo"
        cboCombustivel.DataSource = Combustivel.MontaDS("SELECT Codigo, Nome FROM Combustivel WHERE Empresa = " & gEmpresa & " ORDER BY Nome").Tables("Combustivel").DefaultView
        AtualizaTela()
    End Sub

    Private Sub MovimentoLivroLMC_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>The page of the day and fuel chosen; a tank not measured yet shows 0.</summary>
    Private Sub AtualizaTela()
        If Not IsDate(txtData.Text) Or cboCombustivel.SelectedIndex = -1 Then Exit Sub
        lData = CDate(txtData.Text)
        lCombustivel = cboCombustivel.SelectedValue

        Dim lAbertura As Decimal = MedicaoCombustivel.TotalCombustivel(gEmpresa, lCombustivel, lData)
        Dim lEntrada As Decimal = EntradaCombustivel.TotalQuantidade(gEmpresa, lCombustivel, lData, lData)
        Dim lVenda As Decimal = MovimentoBomba.TotalQuantidadeVendaData(gEmpresa, lCombustivel, lData, lData)
        lEscritural = lAbertura + lEntrada - lVenda
        lblAbertura.Text = Format(lAbertura, "n")
        lblEntrada.Text = Format(lEntrada, "n")
        lblVenda.Text = Format(lVenda, "n")
        lblEscritural.Text = Format(lEscritural, "n")

        Grade = New DataTable("Grade")
        Grade.Columns.Add("Numero do Tanque", GetType(Short))
        Grade.Columns.Add("Quantidade", GetType(Decimal))
        For Each lTanque As DataRow In TanqueCombustivel.MontaDS("SELECT [Numero do Tanque] FROM Tanque_Combustivel WHERE Empresa = " & gEmpresa & " AND [Tipo de Combustivel] = " & preparaTexto(lCombustivel) & " ORDER BY [Numero do Tanque]").Tables(0).Rows
            If MedicaoCombustivel.LocalizarCodigo(gEmpresa, lData.AddDays(1), lTanque(0)) Then
                Grade.Rows.Add(lTanque(0), MedicaoCombustivel.Quantidade)
            Else
                Grade.Rows.Add(lTanque(0), 0)
            End If
        Next
        Grade.DefaultView.AllowNew = False
        dgDados.DataSource = Grade
        CalculaFechamento()
    End Sub

    Private Sub CalculaFechamento()
        Dim lFechamento As Decimal = 0
        For Each lLinha As DataRow In Grade.Rows
            If Not IsDBNull(lLinha("Quantidade")) Then lFechamento = lFechamento + lLinha("Quantidade")
        Next
        lblFechamento.Text = Format(lFechamento, "n")
        lblPerdaGanho.Text = Format(lFechamento - lEscritural, "n")
    End Sub

    ''' <summary>Each tank's closing is written as its measurement of the next day.</summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Grade Is Nothing Then Exit Sub
        GravaAuditoria(1, Me.Name, 10, "Data:" & Format(lData, "dd/MM/yyyy") & " Comb:" & lCombustivel)
        For Each lLinha As DataRow In Grade.Rows
            Dim lExiste As Boolean = MedicaoCombustivel.LocalizarCodigo(gEmpresa, lData.AddDays(1), lLinha("Numero do Tanque"))
            With MedicaoCombustivel
                .Empresa = gEmpresa
                .Data = lData.AddDays(1)
                .NumeroTanque = lLinha("Numero do Tanque")
                .TipoCombustivel = lCombustivel
                .Quantidade = If(IsDBNull(lLinha("Quantidade")), 0, lLinha("Quantidade"))
                If Not If(lExiste, .Alterar(gEmpresa, .Data, .NumeroTanque), .Incluir()) Then
                    MessageBox.Show("Não foi possível gravar a medição do tanque " & .NumeroTanque & "!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
        Next
        CalculaFechamento()
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub txtData_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtData.KeyPress
        If Asc(e.KeyChar) = 13 Then
            e.Handled = True
            cboCombustivel.Focus()
        End If
    End Sub

    Private Sub txtData_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.Leave
        AtualizaTela()
    End Sub

    Private Sub cboCombustivel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCombustivel.SelectedIndexChanged
        AtualizaTela()
    End Sub

    Private Sub dgDados_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgDados.CurrentCellChanged
        If Grade IsNot Nothing Then CalculaFechamento()
    End Sub

    Private Sub MovimentoLivroLMC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub

End Class
