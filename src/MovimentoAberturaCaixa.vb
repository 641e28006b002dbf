Option Strict Off
Option Explicit On

''' <summary>
''' Opens a cash shift (table AberturaCaixa): date, period, movement type, island, employee and cash
''' type, stamped with the opening time. Closing and checking the shift belong to
''' MovimentoCaixaPista. ConsultaAberturaCaixa's Novo opens it with gString
''' "Incluir|@|CriaRegistroConsulta|@|type|@|" (no type for any, a type below 0 for any but that
''' one) and gets the new shift back as "date|@|period|@|movement type|@|island|@|employee|@|cash
''' type|@|", the order of its own grid's answer, or "" when none was opened.
''' </summary>
Friend Class MovimentoAberturaCaixa
    Inherits BaseMovimento

    ''' <summary>
    ''' ValidaCampos searches with AberturaCaixa before btnOk_Click fills it, so the fields are
    ''' always set again after validation.
    ''' </summary>
    Private AberturaCaixa As New CadastroDLL.cAberturaCaixa
    Private Configuracao As New CadastroDLL.cConfiguracao
    Private Funcionario As New CadastroDLL.cFuncionario
    Private TipoMovimentoCaixa As New CadastroDLL.cTipoMovimentoCaixa

    ''' <summary>"Incluir" when a screen asked for a new shift; the screen then closes after it.</summary>
    Private lAcao As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.KeyDown, AddressOf MovimentoAberturaCaixa_KeyDown
    End Sub

    Private Sub MovimentoAberturaCaixa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lSQl As String
        Dim lTipoMovimento As Short

        CentraForm(Me)
        ' Sequence 1, operation 1: the screen is opened; operation 11 is recorded on close.
        GravaAuditoria(1, Me.Name, 1, "")
        ' Field 1 is the action and field 3 the movement type; field 2 is not read. gString is
        ' then cleared, so a caller finds "" unless a shift is opened.
        lAcao = RetiraGString(1)
        lTipoMovimento = Val(RetiraGString(3))
        gString = ""

        ' Without a configuration row for the company, the period and island lists stay empty and
        ' ValidaCampos can never pass.
        If Configuracao.LocalizarCodigo(gEmpresa) Then
            ' Period and island n sit at index n - 1.
            For lValor As Short = 1 To Configuracao.QuantidadePeriodos
                cboPeriodo.Items.Add(CStr(lValor))
            Next
            For lValor As Short = 1 To Configuracao.QuantidadeIlha
                cboIlha.Items.Add(CStr(lValor))
            Next
        End If
        lSQl = "SELECT Codigo, Nome FROM TipoMovimentoCaixa"
        ' With type 3, only Codigo = 3 is offered; with -3, every type except 3. With 0 or a
        ' missing field (Val("") is 0), every type is offered.
        If lTipoMovimento > 0 Then
            lSQl = lSQl & " WHERE Codigo = " & lTipoMovimento
        ElseIf lTipoMovimento < 0 Then
            lSQl = lSQl & " WHERE Codigo <> " & -lTipoMovimento
        End If
        cboTipoMovimento.DataSource = TipoMovimentoCaixa.MontaDS(lSQl & " ORDER BY Codigo").Tables("TipoMovimentoCaixa").DefaultView
        cboTipoMovimento.DisplayMember = "Nome"
        cboTipoMovimento.ValueMember = "Codigo"
        ' Only the company's employees with Situacao 'A' are offered.
        cboFuncionario.DataSource = Funcionario.MontaDS("SELECT Codigo, Nome FROM Funcionario WHERE Empresa = " & gEmpresa & " AND Situacao = " & preparaTexto("A") & " ORDER BY Nome").Tables("Funcionario").DefaultView
        cboFuncionario.DisplayMember = "Nome"
        cboFuncionario.ValueMember = "Codigo"

        Botoes(False)
        ' A caller asking for a new shift skips browsing and goes straight into Novo.
        If lAcao = "Incluir" Then btnNovo_Click(btnNovo, New System.EventArgs())
    End Sub

    Private Sub MovimentoAberturaCaixa_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    Private Sub Botoes(ByVal pEditando As Boolean)
        btnNovo.Enabled = Not pEditando
        btnSair.Enabled = Not pEditando
        btnOk.Visible = pEditando
        btnCancelar.Visible = pEditando
        grbDados.Enabled = pEditando
    End Sub

    ''' <summary>
    ''' A shift is opened once: the till finds it by date, cash type, period, island and movement
    ''' type, whoever the employee.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ValidaCampos = False
        If Not IsDate(txtData.Text) Then
            MessageBox.Show("Informe a data da abertura.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtData.Focus()
        ElseIf cboPeriodo.SelectedIndex = -1 Then
            MessageBox.Show("Escolha um período.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboPeriodo.Focus()
        ElseIf cboTipoMovimento.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o tipo do movimento.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoMovimento.Focus()
        ElseIf cboIlha.SelectedIndex = -1 Then
            MessageBox.Show("Escolha uma ilha.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboIlha.Focus()
        ElseIf cboFuncionario.SelectedIndex = -1 Then
            MessageBox.Show("Escolha o funcionário.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboFuncionario.Focus()
        ElseIf txtTipoCaixa.Text = "" Then
            MessageBox.Show("Informe o tipo de caixa.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtTipoCaixa.Focus()
        ElseIf AberturaCaixa.LocalizarDataTipoPer(gEmpresa, CDate(txtData.Text), txtTipoCaixa.Text, Val(cboPeriodo.Text), Val(cboIlha.Text), cboTipoMovimento.SelectedValue) Then
            MessageBox.Show("Este caixa já está aberto!", "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ValidaCampos = True
        End If
    End Function

    Private Sub btnNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNovo.Click
        GravaAuditoria(1, Me.Name, 2, "")
        Botoes(True)
        txtData.Text = Format(Now, "dd/MM/yyyy")
        ' The first period is preselected. When the list is empty, Math.Min(0, -1) gives -1, so
        ' nothing is selected and validation stops at the period.
        cboPeriodo.SelectedIndex = Math.Min(0, cboPeriodo.Items.Count - 1)
        cboIlha.SelectedIndex = Math.Min(0, cboIlha.Items.Count - 1)
        cboFuncionario.SelectedIndex = -1
        ' The cash type defaults to "NF" but can be changed.
        txtTipoCaixa.Text = "NF"
        txtData.Focus()
    End Sub

    ''' <summary>The shift opens now; a caller that asked for it gets it back in gString.</summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Not ValidaCampos() Then Exit Sub
        With AberturaCaixa
            .Empresa = gEmpresa
            .DataAbertura = CDate(txtData.Text)
            .TipoCaixa = txtTipoCaixa.Text
            .Periodo = Val(cboPeriodo.Text)
            .NumeroIlha = Val(cboIlha.Text)
            .CodigoFuncionario = cboFuncionario.SelectedValue
            .TipoMovimento = cboTipoMovimento.SelectedValue
            ' Only the time of day is kept. CDate of a time-only string gives that time on the
            ' language's default date.
            .HoraAbertura = CDate(Format(Now, "HH:mm:ss"))
            ' Operation 10 confirms; the detail text records date, period, island and employee.
            GravaAuditoria(1, Me.Name, 10, "Data:" & txtData.Text & " Periodo:" & .Periodo & " Ilha:" & .NumeroIlha & " Func:" & .CodigoFuncionario)
            ' On failure the screen stays in editing mode with the values kept, so Ok can be tried
            ' again.
            If Not .Incluir Then
                MessageBox.Show("Não foi possível incluir este registro!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If lAcao = "Incluir" Then
                ' The date is written as dd/MM/yyyy, the same format as the date box.
                gString = Format(.DataAbertura, "dd/MM/yyyy") & "|@|" & .Periodo & "|@|" & .TipoMovimento & "|@|" & .NumeroIlha & "|@|" & .CodigoFuncionario & "|@|" & .TipoCaixa & "|@|"
                Me.Close()
                Exit Sub
            End If
        End With
        ' Without a caller, the screen returns to browsing and the values remain visible.
        Botoes(False)
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        ' Operation 9 cancels.
        GravaAuditoria(1, Me.Name, 9, "")
        ' For a caller, cancelling closes the screen with gString still "" from Load, which means
        ' no shift was opened.
        If lAcao = "Incluir" Then
            Me.Close()
        Else
            Botoes(False)
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub MovimentoAberturaCaixa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Each key on the form is passed to TeclaFuncao with btnOk and btnSair.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub

End Class
