' Copies a chosen set of master tables for the current company from a central server database into
' the local database, driven from a checkbox grid. Grid rows built at load carry a check flag, a
' caption, the table name and whether the table has a company column. The OK button runs a fixed
' sequence: update employee passwords on the central connection, export each checked table to XML
' and XSD files under "C:" plus Conectar.Diretorio, then read those files back and replace the
' matching local rows. The steps share state through fields: the file names set by
' MontaNomeArquivoXML, the SQL text, the connection and command, and an error flag that the OK
' handler reports at the end. Export must run before import, because import reads only the files
' the export wrote.
Imports System.Text
Imports System.IO

Public Class AtualizaCadastro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' lNomeArquivoXML and lNomeArquivoXSD are set by MontaNomeArquivoXML and read right after by
    ''' the export and import steps; each call overwrites them, so they only hold the names for the
    ''' table handled last.
    ''' </summary>
    Private lNomeArquivoXML, lNomeArquivoXSD, lNomeArquivoCompactado As String
    Private lNomeArquivo(20) As String
    Private lSQL As String
    ''' <summary>
    ''' Central server IP read from configuration at load and passed to AbreConexaoBancoCentral; it
    ''' stays an empty string when the lookup fails.
    ''' </summary>
    Private lIpServidorCentral As String = ""

    ''' <summary>
    ''' Reset to False at the start of btnOk_Click and set True by failing steps; it is never
    ''' cleared during a run, so one failed table makes the whole run report as not concluded.
    ''' </summary>
    Private lErroAtualizacao As Boolean

    Private lTableStyle As DataGridTableStyle
    ''' <summary>
    ''' Row count of the grid, set only after binding succeeds; it bounds every loop over dtgDados,
    ''' so if the grid build fails it stays 0, the loops do nothing and validation fails.
    ''' </summary>
    Private lQtdGrid As Short
    ''' <summary>
    ''' Holds the single grid table; an unnamed DataTable added to a DataSet is named "Table1",
    ''' which is the name used by the table style and DataMember.
    ''' </summary>
    Private dsDadosGrid As New DataSet()

    ''' <summary>
    ''' Given a new CadastroDLL object chosen by table name in both Processamento...Tabela methods.
    ''' </summary>
    Public TabelaGenerica As Object
    Public ConfiguracaoDiversa As New CadastroDLL.cConfiguracaoDiversa

    ''' <summary>
    ''' Opened on gConnectionString inside GravaDados; cmd is also reused for the updates sent over
    ''' gConnCentral.
    ''' </summary>
    Private conn As OleDb.OleDbConnection
    Private cmd As OleDb.OleDbCommand
    Private drTabela As OleDb.OleDbDataReader

    Public Sub New()
        InitializeComponent()
        ' Form key presses go to TeclaFuncao together with the OK and exit buttons.
        AddHandler MyBase.KeyDown, AddressOf AtualizaCadastro_KeyDown
    End Sub

    Private Sub AtualizaCadastro_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GravaAuditoria(1, Me.Name, 1, "")

        Cursor.Current = Cursors.Arrow

        CentraForm(Me)

        ' LocalizarCodigo returns True when the entry exists; only then does Texto hold the IP.
        If Me.ConfiguracaoDiversa.LocalizarCodigo(1, "IP do Servidor Central") = True Then
            Me.lIpServidorCentral = Me.ConfiguracaoDiversa.Texto
        End If

        ' With no IP found the title simply ends in " - ".
        Me.Text = Me.Text & " - " & Me.lIpServidorCentral

        AtualizaGridInclusao()
    End Sub

    Private Sub AtualizaCadastro_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Builds the fixed list of tables offered for update and binds it to dtgDados; called once
    ''' from Load.
    ''' </summary>
    Private Sub AtualizaGridInclusao()
        Dim lDadosTabela As New DataSet
        Dim TabelaDS As New DataTable
        Dim Tabela As DataTable
        Dim i As Short

        Me.lQtdGrid = 0

        CriaColunasGrid("Table1")

        ' Codigo = 0 is used only to obtain a schema: the query gives four columns typed after
        ' Produto.Inativo and Produto.Nome, and none of its rows are copied.
        lSQL = "SELECT Produto.Inativo AS Envia, Produto.Nome AS Dados, "
        lSQL = lSQL & "Produto.Nome AS NomeTabela, Produto.Inativo AS ExisteCampoEmpresa"
        lSQL = lSQL & "  FROM Produto"
        lSQL = lSQL & " WHERE Codigo = " & "0"

        Try
            lDadosTabela = Conectar.MontaDS(lSQL, "Produto")

            ' The unnamed table becomes "Table1" here, matching CriaColunasGrid("Table1") and the
            ' DataMember set below.
            Me.dsDadosGrid.Tables.Add(TabelaDS)

            For i = 0 To lDadosTabela.Tables(0).Columns.Count - 1
                Me.dsDadosGrid.Tables(0).Columns.Add(lDadosTabela.Tables(0).Columns(i).ColumnName, lDadosTabela.Tables(0).Columns(i).DataType)
            Next

            Tabela = lDadosTabela.Tables(0)

            ' Arguments are check flag, caption, table name and has-company-column flag; every row
            ' starts checked, and row order is the order tables are exported and imported. The
            ' table name is concatenated into SQL and must match a branch in the Processamento
            ' methods.
            AdicionaLinhaDeDadosGrid(True, "Bombas de Combustíveis", "Bomba", True)
            AdicionaLinhaDeDadosGrid(True, "Cartão de Crédito", "Cartao_Credito", False)
            AdicionaLinhaDeDadosGrid(True, "Taxa Adm. de Cartão de Crédito", "TaxaAdmCartaoCredito", True)
            AdicionaLinhaDeDadosGrid(True, "Clientes", "Cliente", False)
            AdicionaLinhaDeDadosGrid(True, "Crédito de Clientes", "Credito", False)
            AdicionaLinhaDeDadosGrid(True, "Fornecedores", "Fornecedor", True)
            AdicionaLinhaDeDadosGrid(True, "Funcionários", "Funcionario", True)
            AdicionaLinhaDeDadosGrid(True, "Grupo de Produtos", "Grupo", False)
            AdicionaLinhaDeDadosGrid(True, "Sub-Grupo de Produtos", "Sub_Grupo", False)
            AdicionaLinhaDeDadosGrid(True, "Produtos", "Produto", False)
            AdicionaLinhaDeDadosGrid(True, "Estoque de Produtos", "Estoque", True)
            AdicionaLinhaDeDadosGrid(True, "Estoque Padrao de Produtos", "EstoquePadrao", True)
            AdicionaLinhaDeDadosGrid(True, "Sub-Estoque de Produtos", "SubEstoque", True)
            AdicionaLinhaDeDadosGrid(True, "Lançamento Padrão do Caixa", "LancamentoPadrao", True)
            AdicionaLinhaDeDadosGrid(True, "Integração do Caixa", "Integracao_Caixa", True)
            AdicionaLinhaDeDadosGrid(True, "Plano de Contas", "Plano_Conta", True)
            AdicionaLinhaDeDadosGrid(True, "Combustíveis", "Combustivel", True)
            AdicionaLinhaDeDadosGrid(True, "Acerto de Vendas do ECF", "AcertoVendaECF", True)
            AdicionaLinhaDeDadosGrid(True, "Desconto Personalizado", "Movimento_Desconto_Personalizado", False)
            AdicionaLinhaDeDadosGrid(True, "Tabela de Conversão de Medição de Combustíveis", "Conversao_Medicao_Combustivel", True)

            ' Column order in the style fixes the indices used by dtgDados.Item(row, col): 0 is
            ' Envia, 2 NomeTabela, 3 ExisteCampoEmpresa, hidden columns included.
            With Me.dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)

                .DataSource = Me.dsDadosGrid
                .DataMember = "Table1"

                Me.lQtdGrid = Me.dsDadosGrid.Tables(0).Rows.Count
            End With
        Catch
            ' On failure lQtdGrid keeps 0, so OK later fails validation.
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Exports one table from the central server to the XML data file and XSD schema file that
    ''' GravaDados will read.
    ''' </summary>
    Private Sub ProcessamentoBuscaTabela(ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pExisteCampoEmpresa As Boolean)
        Dim drTabela As New DataSet

        Try
            ' An unknown name shows a message and sets the error flag, but execution still
            ' continues to the query below.
            If pNomeTabela = "Bomba" Then
                Me.TabelaGenerica = New CadastroDLL.cBomba
            ElseIf pNomeTabela = "Cartao_Credito" Then
                Me.TabelaGenerica = New CadastroDLL.cCartaoCredito
            ElseIf pNomeTabela = "TaxaAdmCartaoCredito" Then
                Me.TabelaGenerica = New CadastroDLL.cTaxaAdmCartaoCredito
            ElseIf pNomeTabela = "Cliente" Then
                Me.TabelaGenerica = New CadastroDLL.cCliente
            ElseIf pNomeTabela = "Credito" Then
                Me.TabelaGenerica = New CadastroDLL.cCredito
            ElseIf pNomeTabela = "Fornecedor" Then
                Me.TabelaGenerica = New CadastroDLL.cFornecedor
            ElseIf pNomeTabela = "Funcionario" Then
                Me.TabelaGenerica = New CadastroDLL.cFuncionario
            ElseIf pNomeTabela = "Grupo" Then
                Me.TabelaGenerica = New CadastroDLL.cGrupo
            ElseIf pNomeTabela = "Sub_Grupo" Then
                Me.TabelaGenerica = New CadastroDLL.cSubGrupo
            ElseIf pNomeTabela = "Produto" Then
                Me.TabelaGenerica = New CadastroDLL.cProduto
            ElseIf pNomeTabela = "Estoque" Then
                Me.TabelaGenerica = New CadastroDLL.cEstoque
            ElseIf pNomeTabela = "EstoquePadrao" Then
                Me.TabelaGenerica = New CadastroDLL.cEstoquePadrao
            ElseIf pNomeTabela = "SubEstoque" Then
                Me.TabelaGenerica = New CadastroDLL.cSubEstoque
            ElseIf pNomeTabela = "LancamentoPadrao" Then
                Me.TabelaGenerica = New CadastroDLL.cLancamentoPadrao
            ElseIf pNomeTabela = "Integracao_Caixa" Then
                Me.TabelaGenerica = New CadastroDLL.cIntegracaoCaixa
            ElseIf pNomeTabela = "Plano_Conta" Then
                Me.TabelaGenerica = New CadastroDLL.cPlanoConta
            ElseIf pNomeTabela = "Combustivel" Then
                Me.TabelaGenerica = New CadastroDLL.cCombustivel
            ElseIf pNomeTabela = "AcertoVendaECF" Then
                Me.TabelaGenerica = New CadastroDLL.cAcertoVendaECF
            ElseIf pNomeTabela = "Conversao_Medicao_Combustivel" Then
                Me.TabelaGenerica = New CadastroDLL.cConvMedicaoComb
            ElseIf pNomeTabela = "Movimento_Desconto_Personalizado" Then
                Me.TabelaGenerica = New CadastroDLL.cMovDescontoPersonalizado
            Else
                MessageBox.Show("Tabela: " & pNomeTabela, "Tabela não reconhecida", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.lErroAtualizacao = True
            End If

            ' Sets the file name fields before the write below uses them.
            MontaNomeArquivoXML(pEmpresa, pNomeTabela)

            Me.lSQL = MontaSbSQL(pEmpresa, pNomeTabela, pExisteCampoEmpresa)

            ' Runs the SELECT built by MontaSbSQL, so the exported rows match the rows GravaDados
            ' deletes locally.
            drTabela = MontaDSServidorCentral(Me.lSQL, pNomeTabela)

            ' The schema is saved too so the import reads real column types instead of inferring
            ' strings; for Bomba and company 3 the files are Bomba_03.XML and Bomba_03.XSD.
            drTabela.WriteXml("C:" & Conectar.Diretorio & Me.lNomeArquivoXML)
            drTabela.WriteXmlSchema("C:" & Conectar.Diretorio & Me.lNomeArquivoXSD)

            drTabela.Dispose()
        Catch ex As Exception
            Me.lErroAtualizacao = True

            MessageBox.Show("Erro na rotina: ProcessamentoBuscaTabela", "Erro Desconhecido", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Import counterpart of ProcessamentoBuscaTabela: picks the object by table name, then hands
    ''' the work to GravaDados.
    ''' </summary>
    Private Sub ProcessamentoGravaTabela(ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pExisteCampoEmpresa As Boolean)

        Try
            If pNomeTabela = "Bomba" Then
                Me.TabelaGenerica = New CadastroDLL.cBomba
            ElseIf pNomeTabela = "Cartao_Credito" Then
                Me.TabelaGenerica = New CadastroDLL.cCartaoCredito
            ElseIf pNomeTabela = "TaxaAdmCartaoCredito" Then
                Me.TabelaGenerica = New CadastroDLL.cTaxaAdmCartaoCredito
            ElseIf pNomeTabela = "Cliente" Then
                Me.TabelaGenerica = New CadastroDLL.cCliente
            ElseIf pNomeTabela = "Credito" Then
                Me.TabelaGenerica = New CadastroDLL.cCredito
            ElseIf pNomeTabela = "Fornecedor" Then
                Me.TabelaGenerica = New CadastroDLL.cFornecedor
            ElseIf pNomeTabela = "Funcionario" Then
                Me.TabelaGenerica = New CadastroDLL.cFuncionario
            ElseIf pNomeTabela = "Grupo" Then
                Me.TabelaGenerica = New CadastroDLL.cGrupo
            ElseIf pNomeTabela = "Sub_Grupo" Then
                Me.TabelaGenerica = New CadastroDLL.cSubGrupo
            ElseIf pNomeTabela = "Produto" Then
                Me.TabelaGenerica = New CadastroDLL.cProduto
            ElseIf pNomeTabela = "Estoque" Then
                Me.TabelaGenerica = New CadastroDLL.cEstoque
            ElseIf pNomeTabela = "EstoquePadrao" Then
                Me.TabelaGenerica = New CadastroDLL.cEstoquePadrao
            ElseIf pNomeTabela = "SubEstoque" Then
                Me.TabelaGenerica = New CadastroDLL.cSubEstoque
            ElseIf pNomeTabela = "LancamentoPadrao" Then
                Me.TabelaGenerica = New CadastroDLL.cLancamentoPadrao
            ElseIf pNomeTabela = "Integracao_Caixa" Then
                Me.TabelaGenerica = New CadastroDLL.cIntegracaoCaixa
            ElseIf pNomeTabela = "Plano_Conta" Then
                Me.TabelaGenerica = New CadastroDLL.cPlanoConta
            ElseIf pNomeTabela = "Combustivel" Then
                Me.TabelaGenerica = New CadastroDLL.cCombustivel
            ElseIf pNomeTabela = "AcertoVendaECF" Then
                Me.TabelaGenerica = New CadastroDLL.cAcertoVendaECF
            ElseIf pNomeTabela = "Conversao_Medicao_Combustivel" Then
                Me.TabelaGenerica = New CadastroDLL.cConvMedicaoComb
            ElseIf pNomeTabela = "Movimento_Desconto_Personalizado" Then
                Me.TabelaGenerica = New CadastroDLL.cMovDescontoPersonalizado
            Else
                Me.lErroAtualizacao = True
                MessageBox.Show("Tabela: " & pNomeTabela, "Tabela não reconhecida", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' GravaDados gets the global gEmpresa; ProcessamentoGravaDadosLocal passes that same
            ' value as pEmpresa.
            GravaDados(gNomeEmpresa, gEmpresa, pNomeTabela, pExisteCampoEmpresa)

        Catch ex As Exception
            Me.lErroAtualizacao = True

            MessageBox.Show("Erro na rotina: ProcessamentoBuscaTabela", "Erro Desconhecido", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Column names here must match the aliases of the schema query in AtualizaGridInclusao.
    ''' </summary>
    Private Sub AdicionaLinhaDeDadosGrid(ByVal pEnvia As Boolean, ByVal pDados As String, ByVal pNomeTabela As String, ByVal pExisteCampoEmpresa As Boolean)
        Dim dr As DataRow

        dr = Me.dsDadosGrid.Tables(0).NewRow

        dr("Envia") = pEnvia
        dr("Dados") = pDados
        dr("NomeTabela") = pNomeTabela
        dr("ExisteCampoEmpresa") = pExisteCampoEmpresa

        Me.dsDadosGrid.Tables(0).Rows.Add(dr)
        ' AcceptChanges leaves each row Unchanged, so the grid starts with no pending edits.
        Me.dsDadosGrid.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Runs only when the Funcionario row is checked; reads the active employees of the current
    ''' company through cCliente.MontaDS and writes each one's Senha and user code to Funcionario
    ''' over gConnCentral.
    ''' </summary>
    Private Sub AtualizaSenhaFuncionarioServidorCentral()
        Dim ClienteServidorCentral As New CadastroDLL.cCliente
        Dim dvSenha As New DataView

        Dim i As Short
        Dim fFuncionario As Boolean

        fFuncionario = False

        ' Column 0 is the check flag and column 2 the table name; the loop stops at the first
        ' match.
        For i = 0 To Me.lQtdGrid - 1
            If Me.dtgDados.Item(i, 0) = True Then
                If Me.dtgDados.Item(i, 2) = "Funcionario" Then
                    fFuncionario = True
                    Exit For
                End If
            End If
        Next

        If fFuncionario = False Then Exit Sub

        Try
            gSQL = "SELECT Codigo, Senha, [Codigo do Usuario]"
            gSQL = gSQL & " FROM Funcionario"
            gSQL = gSQL & " WHERE Empresa = " & gEmpresa
            ' Situacao 'A' limits the copy to employees with that status.
            gSQL = gSQL & " AND Situacao = " & preparaTexto("A")

            dvSenha = ClienteServidorCentral.MontaDS(gSQL).Tables(0).DefaultView

            For i = 0 To dvSenha.Count - 1
                gSQL = "UPDATE Funcionario"
                gSQL = gSQL & " SET Senha = ?"
                gSQL += ", [Codigo do Usuario] = ?"
                gSQL = gSQL & " WHERE Empresa = " & gEmpresa
                gSQL = gSQL & " AND Codigo = " & CLng(dvSenha.Item(i).Item("Codigo"))

                ' OleDb binds ? placeholders by position, so the two AddWithValue calls must stay
                ' in this order: Senha first, then Codigo do Usuario; the parameter names are not
                ' used for matching.
                cmd = New OleDb.OleDbCommand(gSQL, gConnCentral)
                cmd.Parameters.AddWithValue("@Senha", dvSenha.Item(i).Item("Senha"))
                cmd.Parameters.AddWithValue("@CodigoUsuario", dvSenha.Item(i).Item("Codigo do Usuario"))
                ' An update touching no rows is only logged; the loop goes on and the error flag
                ' is not set.
                If cmd.ExecuteNonQuery() <= 0 Then
                    CriaLogSGP(Me.Name & ":GravaAuditoriaServidorCentral - Não foi possível alterar senha de funcionário.", Err.Description, "UPDATE Funcionario WHERE Empresa = " & gEmpresa & " AND Codigo = " & CLng(dvSenha.Item(i).Item("Codigo")))
                End If
            Next
        Catch
            ' A failure here shows a message but leaves lErroAtualizacao unchanged, so the run can
            ' still report success.
            MessageBox.Show(ErrorToString(), "Erro ao atualizar senha de funcionário no servidor central.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Defines the four grid columns; the order of the Add calls sets the column indices the rest
    ''' of the form reads.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        ' Declaração global da variável de estilo de tabela do DataGrid
        Me.lTableStyle = New DataGridTableStyle()

        ' Mapeamento para o o DataSource que é sempre um DataTable
        Me.lTableStyle.MappingName = pNomeTabela

        ' Defini as colunas 
        ' Coluna do checkbox
        Dim textColumn1 As New DataGridBoolColumn()

        With textColumn1
            .MappingName = "Envia"
            .HeaderText = "Envia"
            .Width = 40
            .NullText = ""
            .ReadOnly = False
            ' A null check value is shown as unchecked, and only this column can be edited.
            .NullValue = textColumn1.FalseValue
        End With

        Me.lTableStyle.GridColumnStyles.Add(textColumn1)

        ' Coluna Denominação 
        Dim textColumn2 As New DataGridTextBoxColumn

        With textColumn2
            .MappingName = "Dados"
            .HeaderText = "Dados a Serem Enviados"
            .Width = 200
            .NullText = ""
            .ReadOnly = True
        End With
        Me.lTableStyle.GridColumnStyles.Add(textColumn2)

        ' Coluna NomeTabela 
        Dim textColumn3 As New DataGridTextBoxColumn

        With textColumn3
            .MappingName = "NomeTabela"
            .HeaderText = "Nome da Tabela"
            ' Width 0 hides the column from view but keeps it in the style, so index 2 still reads
            ' the table name.
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        Me.lTableStyle.GridColumnStyles.Add(textColumn3)

        ' Coluna Existe Campo Empresa
        Dim boolColumn1 As New DataGridBoolColumn()

        With boolColumn1
            .MappingName = "ExisteCampoEmpresa"
            .HeaderText = "Existe Campo Empresa"
            ' Hidden the same way; index 3 supplies the has-company flag to both processing loops.
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With

        Me.lTableStyle.GridColumnStyles.Add(boolColumn1)
    End Sub

    ''' <summary>
    ''' Clears previous export files so every import reads only files written in the current run.
    ''' </summary>
    Private Sub DeletaArquivosXmlDoHD()
        Dim caminhos As String() = Directory.GetFiles("C:" & Conectar.Diretorio, "*.x*")
        Dim info As New IO.FileInfo("TESTE.TXT")
        Dim i As Integer

        If caminhos.Length = 0 Then
            Exit Sub
        End If

        For i = 0 To caminhos.Length - 1
            ' The "*.x*" pattern also matches other extensions, so only names ending in XML or
            ' XSD, in any case, are deleted; "Bomba_03.xml" gives "XML" and is removed, while
            ' "a.xlsx" gives "LSX" and is kept.
            If caminhos(i).Substring(caminhos(i).Length - 3, 3).ToUpper() = "XML" Or _
            caminhos(i).Substring(caminhos(i).Length - 3, 3).ToUpper() = "XSD" Then
                info = New IO.FileInfo(caminhos(i).ToString())
                info.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs when the form closes: releases the central connection if one exists and writes audit
    ''' code 11.
    ''' </summary>
    Private Sub Finaliza()
        If Not (gConnCentral Is Nothing) Then gConnCentral.Dispose()

        GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>
    ''' Replaces the local rows of one table with the rows in its exported files: reads the XSD and
    ''' XML, deletes the matching local rows, then issues one INSERT per row.
    ''' </summary>
    Private Function GravaDados(ByVal pNomeEmpresa As String, ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pExisteCampoEmpresa As Boolean) As String
        Dim lsbInserir As New StringBuilder()
        Dim lsbDados As New StringBuilder()
        Dim lsbSQL As New StringBuilder()
        Dim lsbDelete As New StringBuilder()
        Dim lsbWhere As New StringBuilder()
        Dim lsbSelect As New StringBuilder()
        Dim ds As New DataSet
        Dim dt As DataTable
        Dim fColumn As String
        Dim i, j, lQtd As Integer
        Dim lMsg As String

        ' Rebuilds the file name fields for this table, since the export loop left them set to the
        ' last exported table.
        Call MontaNomeArquivoXML(pEmpresa, pNomeTabela)

        Try
            ' The schema must be read before the data so that columns get their real types, which
            ' PreparaDadosGenerico uses to format each value.
            ds.ReadXmlSchema("C:" & Conectar.Diretorio & Me.lNomeArquivoXSD)
            ds.ReadXml("C:" & Conectar.Diretorio & Me.lNomeArquivoXML)
        Catch
            Me.lErroAtualizacao = True
            lMsg = pNomeEmpresa & ": Erro ao processar a tabela " & pNomeTabela
            GravaAuditoria(1, Me.Name, 22, lMsg)
            lMsg = "Erro ao processar a tabela " & pNomeTabela & "." & vbLf & "Empresa: " & pNomeEmpresa
            MessageBox.Show(lMsg, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ds.Dispose()
            Exit Function
        End Try

        dt = ds.Tables(0)

        ' An empty export skips both the delete and the insert, so local rows stay as they were.
        If dt.Rows.Count > 0 Then

            '****************************
            'INSERREÇÃO DO INSERT INTO COM AS COLUNAS
            '****************************
            lsbInserir.Append("INSERT INTO ")
            lsbInserir.Append(pNomeTabela)
            lsbInserir.Append(" ( ")

            ' Builds the column list; a name containing a space is wrapped in brackets: "Codigo do
            ' Usuario" becomes "[Codigo do Usuario]". Each rewrap starts again from the original
            ' name, so repeated spaces still give a single pair of brackets.
            For i = 0 To dt.Columns.Count - 1
                If i > 0 Then lsbInserir.Append(", ")

                fColumn = dt.Columns(i).ColumnName

                For j = 0 To fColumn.Length - 1
                    If fColumn(j) = " " Then
                        fColumn = "[" & dt.Columns(i).ColumnName & "]"
                    End If
                Next
                lsbInserir.Append(fColumn)
            Next
            lsbInserir.Append(" ) VALUES ( ")

            ' The local connection is opened only when there are rows to write.
            Me.conn = New OleDb.OleDbConnection(gConnectionString)
            Me.conn.Open()

            '*** Apagar os registros da empresa ***
            If dt.Rows.Count > 0 Then

                lsbSelect.Append("SELECT COUNT(1) FROM ")
                lsbSelect.Append(pNomeTabela)

                'Condição para filtrar os dados por empresa
                If pExisteCampoEmpresa = True Then
                    lsbWhere.Append(" WHERE Empresa = ")
                    lsbWhere.Append(pEmpresa)
                End If

                ' The " AND" relies on the company WHERE above; the AcertoVendaECF grid row sets
                ' ExisteCampoEmpresa True, so the clause reads WHERE Empresa = n AND Data >=
                ' today.
                If pNomeTabela = "AcertoVendaECF" Then
                    lsbWhere.Append(" AND Data >= ")
                    lsbWhere.Append(preparaData(Now.Date))
                End If

                lsbSelect.Append(lsbWhere.ToString)

                Me.cmd = New OleDb.OleDbCommand(lsbSelect.ToString, Me.conn)
                lQtd = Me.cmd.ExecuteScalar

                ' Deletion happens only when rows exist, and the count is audited both locally and
                ' on the central server.
                If lQtd > 0 Then
                    lMsg = pNomeEmpresa & ": A tabela " & pNomeTabela & " Existe(m) " & lQtd & " registro(s)."

                    GravaAuditoria(1, Me.Name, 26, lMsg)

                    GravaAuditoriaServidorCentral(1, Me.Name, 26, pNomeEmpresa & " Excluido na tabela:" & pNomeTabela & " " & lQtd & " registros")

                    lsbDelete.Append("DELETE FROM ")
                    lsbDelete.Append(pNomeTabela)
                    lsbDelete.Append(lsbWhere.ToString)

                    Me.cmd = New OleDb.OleDbCommand(lsbDelete.ToString, Me.conn)

                    ' Zero rows deleted only produces a message; the error flag is not set.
                    If Me.cmd.ExecuteNonQuery = 0 Then
                        lMsg = "Erro ao excluir registro"
                        GravaAuditoria(1, Me.Name, 22, lMsg)
                        MessageBox.Show(lMsg, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If

            ' One INSERT per exported row; each value is formatted by PreparaDadosGenerico from
            ' the column's type name, such as "System.String", and lsbDados is cleared at the
            ' start of every row.
            For i = 0 To dt.Rows.Count - 1
                lsbDados.Remove(0, lsbDados.Length)

                For j = 0 To dt.Columns.Count - 1
                    If j > 0 Then lsbDados.Append(", ")
                    lsbDados.Append(PreparaDadosGenerico(dt.Rows.Item(i).Item(j), dt.Columns(j).DataType.ToString))
                Next

                lsbDados.Append(" )")

                lsbSQL.Remove(0, lsbSQL.Length)
                lsbSQL.Append(lsbInserir.ToString)
                lsbSQL.Append(lsbDados.ToString)

                ' A failing INSERT flags the error and shows the SQL, then the loop continues;
                ' nothing here rolls back the earlier DELETE or the inserts already made.
                Try
                    Me.cmd = New OleDb.OleDbCommand(lsbSQL.ToString, Me.conn)

                    If Me.cmd.ExecuteNonQuery = 0 Then
                        lMsg = "Registro não foi incluído."
                        GravaAuditoria(1, Me.Name, 22, lMsg)
                        MessageBox.Show(lMsg, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Catch
                    Me.lErroAtualizacao = True

                    lMsg = Err.Description & vbLf & lsbSQL.ToString
                    GravaAuditoria(1, Me.Name, 22, lMsg)

                    MessageBox.Show(lMsg, "GravaDados: Erro ao incluir registro.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next

            GravaAuditoriaServidorCentral(1, Me.Name, 26, pNomeEmpresa & " Incluido na tabela:" & pNomeTabela & " " & dt.Rows.Count & " registros")

            ' cmd here is the last INSERT command; the local connection is closed only on this
            ' branch, the only one that opened it.
            cmd.Dispose()

            Me.conn.Close()
            Me.conn.Dispose()
        Else
            GravaAuditoria(1, Me.Name, 26, pNomeEmpresa & " A tabela:" & pNomeTabela & " não tem registros.")
            GravaAuditoriaServidorCentral(1, Me.Name, 26, pNomeEmpresa & " A tabela:" & pNomeTabela & " não tem registros.")
        End If

        dt.Dispose()
        ds.Dispose()

    End Function

    ''' <summary>
    ''' Writes through the grid so the checkboxes on screen update at once; does nothing while the
    ''' grid is empty.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        Dim i As Short

        If Me.lQtdGrid > 0 Then
            For i = 0 To Me.lQtdGrid - 1
                Me.dtgDados.Item(i, 0) = pMarca
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the XSD and XML names for a table and company and stores both fields; Produto with
    ''' company 7 gives "Produto_07.XSD" and then "Produto_07.XML". Companies of 100 or more give
    ''' three digits.
    ''' </summary>
    Private Function MontaNomeArquivoXML(ByVal pEmpresa As Integer, ByVal pNomeTabela As String) As String
        Dim lNomeArquivo As New StringBuilder

        lNomeArquivo.Append(pNomeTabela)
        lNomeArquivo.Append("_")
        lNomeArquivo.Append(Format(pEmpresa, "00").ToString)
        lNomeArquivo.Append(".XSD")

        Me.lNomeArquivoXSD = lNomeArquivo.ToString

        ' Replace acts on the whole text, so a table name containing "XSD" would also change.
        lNomeArquivo.Replace("XSD", "XML")

        Me.lNomeArquivoXML = lNomeArquivo.ToString

        Return lNomeArquivo.ToString

    End Function

    ''' <summary>
    ''' Builds the export query using the same filters as the WHERE in GravaDados; Bomba with
    ''' company 3 gives "SELECT * FROM Bomba WHERE Empresa = 3".
    ''' </summary>
    Private Function MontaSbSQL(ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pExisteCampoEmpresa As Boolean) As String
        Dim sbSQL As New StringBuilder

        sbSQL.Append("SELECT * FROM ")
        sbSQL.Append(pNomeTabela)
        'Condição para filtrar os dados por empresa
        If pExisteCampoEmpresa = True Then
            sbSQL.Append(" WHERE Empresa = ")
            sbSQL.Append(pEmpresa)
        End If

        ' Same AND rule as in GravaDados: it relies on the company WHERE being present.
        If pNomeTabela = "AcertoVendaECF" Then
            sbSQL.Append(" AND Data >= ")
            sbSQL.Append(preparaData(Now.Date))
        End If

        Return sbSQL.ToString

    End Function

    Private Sub ProcessamentoBuscaDadosCentral()
        Dim i As Short

        ' Old files go first, so a failed export cannot leave a previous file behind for the
        ' import to read.
        DeletaArquivosXmlDoHD()

        For i = 0 To Me.lQtdGrid - 1
            If Me.dtgDados.Item(i, 0) = True Then
                GravaAuditoria(1, Me.Name, 26, "Buscando tabela:" & Me.dtgDados.Item(i, 2))
                ProcessamentoBuscaTabela(gEmpresa, Me.dtgDados.Item(i, 2), Me.dtgDados.Item(i, 3))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Import loop; it reads the check flags as they are when it runs, the same flags the export
    ''' loop used.
    ''' </summary>
    Private Sub ProcessamentoGravaDadosLocal()
        Dim i As Short

        For i = 0 To Me.lQtdGrid - 1
            If Me.dtgDados.Item(i, 0) = True Then
                GravaAuditoria(1, Me.Name, 26, "Gravando tabela:" & Me.dtgDados.Item(i, 2))
                ProcessamentoGravaTabela(gEmpresa, Me.dtgDados.Item(i, 2), Me.dtgDados.Item(i, 3))
            End If
        Next
    End Sub

    ''' <summary>
    ''' False when nothing is checked, and focus is then returned to the grid.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim tValido As Boolean = False

        If ValidaCamposGrid() = False Then
            Me.dtgDados.Focus()
            Exit Function
        End If

        tValido = True

        Return tValido
    End Function

    ''' <summary>
    ''' True when at least one row has its check flag set.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean
        Dim i As Short
        Dim tValido As Boolean = False

        For i = 0 To Me.lQtdGrid - 1
            If Me.dtgDados.Item(i, 0) = True Then
                tValido = True
            End If
        Next

        Return tValido
    End Function

    Private Sub btnDescmarcaTudo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Cleared here so each run reports only its own failures.
        Me.lErroAtualizacao = False

        If ValidaCampos() Then
            ' Nothing runs unless the central connection opens.
            If AbreConexaoBancoCentral(Me.Name, Me.lIpServidorCentral) Then
                GravaAuditoria(1, Me.Name, 10, "Pedido atualizar cadastros.")

                ' Order matters: passwords first, then export of every checked table, then import,
                ' so the import reads the files written just before.
                AtualizaSenhaFuncionarioServidorCentral()

                ProcessamentoBuscaDadosCentral()

                ProcessamentoGravaDadosLocal()

                ' The central connection is closed only after both steps, though the import itself
                ' uses the local connection.
                FechaConexaoBancoCentral()
                If lErroAtualizacao Then
                    MessageBox.Show("Atualização de cadastro não foi concluída.", "Operação Cancelada.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Atualização de cadastro concluída com sucesso.", "Operação Concluída.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show("Não foi possível conectar com o Servidor Central." & vbCrLf & "Verifique a conexão com a internet!", "Erro ao conectar com o Servidor Central.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Me.btnSair.Focus()
        End If

    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub AtualizaCadastro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
