' Imports per-company operations data from each station's own SQL Server database into the central
' database, in two stages the user starts. The fetch stage walks the companies ticked on the
' companies grid and opens gConnPista for each one. It queries every table listed in the data grid
' over a date range and saves each result as an XML file with its XSD schema under C: plus
' Conectar.Diretorio, recording the row count and ticking tables that have rows. The write stage
' reads those files back for the company last fetched, rejects a table whose rows fall outside its
' range, optionally deletes overlapping rows, inserts through gConnectionString, and then adjusts
' stock or creates payable write-offs for two tables. The grids share state through form fields:
' lQtdGrid and lQtdGridEmpresas bound every loop, and the code label, lNomeEmpresa and
' lIndiceEmpresaProcessando carry the company from fetch to write, so the fetch must run before
' the write.
Imports System.Text
Imports System.IO
Imports OleDb
Imports Microsoft.VisualBasic.Compatibility
Imports CadastroDLL

''' <summary>
''' Audit entries go through GravaAuditoria with code 1 and this form's Name; the third argument
''' separates opening (1), a write request (10), closing (11) and errors or results (22).
''' </summary>
Public Class ImportaDadosPista

    ''' <summary>
    ''' Set together by MontaNomeArquivoXML and read right after by ProcessamentoBuscaTabela and
    ''' GravaDados; they hold only the last table and company named, so each caller builds the names
    ''' immediately before use.
    ''' </summary>
    Dim lNomeArquivoXML, lNomeArquivoXSD, lNomeArquivoCompactado As String
    Dim lNomeArquivo(40) As String
    Dim lSQL As String
    Dim lDataInicial As DateTime
    Dim lDataFinal As DateTime
    Dim lMensagem As String
    Dim lNomeEmpresa As String
    ''' <summary>
    ''' Row of the companies grid reached last by PreparaImportacaoPista; ProcessamentoGravaDados
    ''' marks that row as processed.
    ''' </summary>
    Dim lIndiceEmpresaProcessando As Integer = 0

    ''' <summary>
    ''' Column positions in dtgEmpresas; they follow the order of column styles added in
    ''' CriaColunasGridEmpresas (Processa, NomeEmpresa, Processado, Empresa, then the hidden
    ''' connection columns), not the DataTable's column order, which puts Processado second and has
    ''' date columns with no style.
    ''' </summary>
    Dim lColEmp_Processa As Object = 0
    Dim lColEmp_NomeEmpresa As Object = 1
    Dim lColEmp_Processado As Object = 2
    Dim lColEmp_Empresa As Object = 3

    ''' <summary>
    ''' Positions of the hidden connection columns, which PreparaImportacaoPista reads to build each
    ''' company's connection string.
    ''' </summary>
    Dim lColEmp_TipoBD As Object = 4
    Dim lColEmp_IpBD As Object = 5
    Dim lColEmp_NomeBD As Object = 6
    Dim lColEmp_PortaBD As Object = 7
    Dim lColEmp_UsuarioBD As Object = 8
    Dim lColEmp_SenhaBD As Object = 9
    Dim lColEmp_Observacao As Object = 10

    Private lTableStyle As DataGridTableStyle
    Private lTableStyleEmpresas As DataGridTableStyle
    ''' <summary>
    ''' Row counts of the two grids, set after each rebind; every grid loop runs from 0 to these
    ''' counts minus one, so they must be refreshed whenever a grid's data set is replaced.
    ''' </summary>
    Private lQtdGrid As Int16
    Private lQtdGridEmpresas As Int16
    Private lDsDadosGrid As DataSet = New DataSet
    Private lDsDadosGridEmpresas As DataSet = New DataSet
    ''' <summary>
    ''' POP account name read from the INI file on load; AtualizaGridInclusao compares it with one
    ''' fixed account name to decide whether to list the fuel-entry and purchase-invoice tables.
    ''' </summary>
    Private lNomeConta As String = ""

    Public TabelaGenerica

    ''' <summary>
    ''' CadastroDLL business objects used for fuel measurement lookups, cash records, stock,
    ''' sub-stock, suppliers and payable write-offs; Finaliza drops these references when the form
    ''' closes.
    ''' </summary>
    Dim BaixaPagar As New CadastroDLL.cBaixaPagar
    Dim Estoque As New CadastroDLL.cEstoque
    Dim Fornecedor As New CadastroDLL.cFornecedor
    Dim MedicaoCombustivel As New CadastroDLL.cMedicaoCombustivel
    Dim MovimentoCaixaPista As New CadastroDLL.cMovimentoCaixaPista
    Dim MovimentoDespesaCaixa As New CadastroDLL.cMovimentoDespesaCaixa
    Dim MovimentoLubrificante As New CadastroDLL.cMovimentoLubrificante
    Dim SubEstoque As New CadastroDLL.cSubEstoque
    ''' <summary>
    ''' Each GravaDados call opens a new connection on this field for its checks, deletes and
    ''' inserts.
    ''' </summary>
    Dim conn As OleDbConnection
    Dim cmd As OleDbCommand
    Dim drTabela As OleDbDataReader

    ''' <summary>
    ''' KeyDown is hooked by hand so keys reach TeclaFuncao, which receives btnSair along with the
    ''' key event.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler MyBase.KeyDown, AddressOf ImportaDadosPista_KeyDown
    End Sub

    ''' <summary>
    ''' Both dates start at yesterday and are placed in the text boxes before the grids are built,
    ''' because AtualizaGridInclusao and AtualizaGridEmpresas parse the text boxes for their dates.
    ''' </summary>
    Private Sub ImportaDadosPista_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GravaAuditoria(1, Me.Name, 1, "")

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow
        Call CentraForm(Me)

        lDataInicial = Today.AddDays(-1)
        lDataFinal = Today.AddDays(-1)
        txtDataInicial.Text = fMascaraData(lDataInicial)
        txtDataFinal.Text = fMascaraData(lDataFinal)

        ' Read before AtualizaGridInclusao, which uses it to choose which tables to list.
        lNomeConta = ReadINI("EMAIL POP", "Nome da Conta POP", gNomeArquivoINI)

        Call AtualizaGridInclusao()
        Call AtualizaGridEmpresas()

    End Sub

    ''' <summary>
    ''' Closing writes the closing audit entry and releases the CadastroDLL objects through
    ''' Finaliza.
    ''' </summary>
    Private Sub ImportaDadosPista_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    ''' <summary>
    ''' Appends one importable table to the data grid's source; AcceptChanges leaves the row
    ''' Unchanged, so only later grid edits appear as pending changes.
    ''' </summary>
    Private Sub AdicionaLinhaDeDadosGrid(ByVal pRecebe As Boolean, ByVal pDados As String, ByVal pDataInicial As DateTime, ByVal pDataFinal As DateTime, ByVal pNomeTabela As String, ByVal pNomeTabelaLMC As String, ByVal pExisteCampoEmpresa As Boolean, ByVal pNomeCampoData As String, ByVal pQuantidadeRegistro As Integer)
        Dim myNewRow As DataRow

        myNewRow = lDsDadosGrid.Tables(0).NewRow()

        myNewRow("Recebe") = pRecebe
        myNewRow("Dados") = pDados
        myNewRow("DataInicial") = pDataInicial
        myNewRow("DataFinal") = pDataFinal
        myNewRow("NomeTabela") = pNomeTabela
        myNewRow("ExisteCampoEmpresa") = pExisteCampoEmpresa
        myNewRow("NomeCampoData") = pNomeCampoData
        myNewRow("QuantidadeRegistro") = pQuantidadeRegistro

        lDsDadosGrid.Tables(0).Rows.Add(myNewRow)
        lDsDadosGrid.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Appends one company with its connection settings; the two date columns are stored but have
    ''' no column style, so they never show and take no grid index.
    ''' </summary>
    Private Sub AdicionaLinhaDeDadosGridEmpresas(ByVal pProcessa As Boolean, ByVal pProcessado As Boolean, ByVal pEmpresa As Int16, ByVal pNomeEmpresa As String, ByVal pDataInicial As DateTime, ByVal pDataFinal As DateTime, ByVal pTipo As String, ByVal pIP As String, ByVal pNome As String, ByVal pPorta As String, ByVal pUsuario As String, ByVal pSenha As String, ByVal pObservacao As String)
        Dim myNewRow As DataRow

        myNewRow = lDsDadosGridEmpresas.Tables(0).NewRow()

        myNewRow("Processa") = pProcessa
        myNewRow("Processado") = pProcessado
        myNewRow("Empresa") = pEmpresa
        myNewRow("NomeEmpresa") = pNomeEmpresa
        myNewRow("DataInicial") = pDataInicial
        myNewRow("DataFinal") = pDataFinal
        myNewRow("Tipo") = pTipo
        myNewRow("IP") = pIP
        myNewRow("Nome") = pNome
        myNewRow("Porta") = pPorta
        myNewRow("Usuario") = pUsuario
        myNewRow("Senha") = pSenha
        myNewRow("Observacao") = pObservacao

        lDsDadosGridEmpresas.Tables(0).Rows.Add(myNewRow)
        lDsDadosGridEmpresas.AcceptChanges()


    End Sub

    ''' <summary>
    ''' Copies the header date range into every data-grid row, shifting the fuel-measurement row one
    ''' day forward; 10/03 to 12/03 in the text boxes becomes 11/03 to 13/03 on that row. That row
    ''' is matched on its description in column 1, so renaming the description in
    ''' AtualizaGridInclusao would stop the shift here.
    ''' </summary>
    Private Sub AlteraDataGrid()
        Dim lIndice As Int16

        If lQtdGrid > 0 Then

            For lIndice = 0 To lQtdGrid - 1

                If dtgDados.Item(lIndice, 1) = "Medição de Combustível" Then
                    dtgDados.Item(lIndice, 2) = fMascaraData(CDate(txtDataInicial.Text).AddDays(1))
                    dtgDados.Item(lIndice, 3) = fMascaraData(CDate(txtDataFinal.Text).AddDays(1))
                Else
                    dtgDados.Item(lIndice, 2) = txtDataInicial.Text
                    dtgDados.Item(lIndice, 3) = txtDataFinal.Text
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the data grid's column styles; their order fixes the indices used everywhere else: 0
    ''' Recebe, 1 Dados, 2 DataInicial, 3 DataFinal, 4 NomeTabela, 5 ExisteCampoEmpresa, 6
    ''' NomeCampoData, 7 QuantidadeRegistro. Columns with Width 0 are hidden but still addressable
    ''' by index.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        Dim lCol As DataGridTextBoxColumn
        Dim lColBool As DataGridBoolColumn

        lTableStyle = New DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela


        lColBool = New DataGridBoolColumn
        With lColBool
            .MappingName = "Recebe"
            .HeaderText = "Recebe"
            .Width = 50
            .NullText = ""
            .ReadOnly = False
            ' A null Recebe cell shows and reads as unchecked.
            .NullValue = lColBool.FalseValue
        End With
        lTableStyle.GridColumnStyles.Add(lColBool)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "Dados"
            .HeaderText = "Dados a Serem Importados"
            .Width = 200
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "DataInicial"
            .HeaderText = "Data Inicial"
            .Width = 70
            .NullText = ""
            ' Only Recebe and the two date columns are editable, so the user can untick tables or
            ' change a single table's range before writing.
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "DataFinal"
            .HeaderText = "Data Final"
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(lCol)

        ' Hidden columns carry the table name, company flag and date-field name that the fetch and
        ' write stages read by index.
        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "NomeTabela"
            .HeaderText = "Nome da Tabela"
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lCol)


        lColBool = New DataGridBoolColumn
        With lColBool
            .MappingName = "ExisteCampoEmpresa"
            .HeaderText = "Existe Campo Empresa"
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lColBool)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "NomeCampoData"
            .HeaderText = "Nome do Campo Data"
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "QuantidadeRegistro"
            .HeaderText = "Quantidade de Registros"
            .Width = 100
            .NullText = ""
            .Format = "###,##0"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lCol)

    End Sub

    ''' <summary>
    ''' Builds the companies grid styles in the order the lColEmp_ fields assume; only Processa can
    ''' be changed by the user, while Processado is set by ProcessamentoGravaDados.
    ''' </summary>
    Private Sub CriaColunasGridEmpresas(ByVal pNomeTabela As String)
        Dim lCol As DataGridTextBoxColumn
        Dim lColBool As DataGridBoolColumn

        lTableStyleEmpresas = New DataGridTableStyle
        lTableStyleEmpresas.MappingName = pNomeTabela

        lColBool = New DataGridBoolColumn
        With lColBool
            .MappingName = "Processa"
            .HeaderText = "Processa"
            .Width = 70
            .NullText = ""
            .ReadOnly = False
            .NullValue = lColBool.FalseValue
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lColBool)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "NomeEmpresa"
            .HeaderText = "Nome da Empresa"
            .Width = 250
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lCol)

        lColBool = New DataGridBoolColumn
        With lColBool
            .MappingName = "Processado"
            .HeaderText = "Processado"
            .Width = 80
            .NullText = ""
            .ReadOnly = True
            .NullValue = lColBool.FalseValue
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lColBool)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "Empresa"
            .HeaderText = "Empresa"
            .Width = 50
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "Tipo"
            .HeaderText = "Tipo"
            .Width = 80
            ' The second Width assignment wins, so this column and every one after it is hidden
            ' while its value stays readable by index.
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "IP"
            .HeaderText = "IP"
            .Width = 130
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "Nome"
            .HeaderText = "Nome"
            .Width = 80
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "Porta"
            .HeaderText = "Porta"
            .Width = 40
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "Usuario"
            .HeaderText = "Usuario"
            .Width = 60
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "Senha"
            .HeaderText = "Senha"
            .Width = 80
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lCol)

        lCol = New DataGridTextBoxColumn
        With lCol
            .MappingName = "Observacao"
            .HeaderText = "Observacao"
            .Width = 200
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyleEmpresas.GridColumnStyles.Add(lCol)

    End Sub

    ''' <summary>
    ''' Removes the XML and XSD files in Conectar.Drive plus Conectar.Diretorio after a write run.
    ''' GetFiles with "*.x*" returns any extension starting with x, so the last three characters are
    ''' upper-cased and compared to keep only XML and XSD; DADOS.XLS, for example, is left alone.
    ''' </summary>
    Private Sub DeletaArquivosXmlDoHD()
        Dim lArquivos() As String
        Dim lFileinfo As FileInfo
        Dim lItem As Int32

        lArquivos = Directory.GetFiles(Conectar.Drive & Conectar.Diretorio, "*.x*")

        lFileinfo = New FileInfo("TESTE.TXT")

        Dim lPosicao As Integer = -1

        ' Nothing to delete when the folder holds no matching file.
        If lArquivos.Length = 0 Then
            Exit Sub
        End If

        For lItem = 0 To lArquivos.Length - 1
            If lArquivos(lItem).Substring(lArquivos(lItem).Length - 3, 3).ToUpper = "XML" Or _
                lArquivos(lItem).Substring(lArquivos(lItem).Length - 3, 3).ToUpper = "XSD" Then
                lFileinfo = New FileInfo(lArquivos(lItem).ToString)

                'Apaga o arquivo
                lFileinfo.Delete()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes the closing audit entry and drops the form's references to the CadastroDLL objects.
    ''' </summary>
    Private Sub Finaliza()

        GravaAuditoria(1, Me.Name, 11, "")

        BaixaPagar = Nothing
        Estoque = Nothing
        Fornecedor = Nothing
        MedicaoCombustivel = Nothing
        MovimentoCaixaPista = Nothing
        MovimentoDespesaCaixa = Nothing
        MovimentoLubrificante = Nothing
        SubEstoque = Nothing

    End Sub


    ''' <summary>
    ''' Writes one fetched table of one company into the central database from its XML file and
    ''' schema. In order, it loads the file pair, builds the INSERT column list, and skips the whole
    ''' table if any row's date lies outside the range. It then offers to delete rows already stored
    ''' in that range, inserts row by row with positional parameters, and runs the follow-up for
    ''' Movimento_Lubrificante or Movimento_Despesa_Caixa.
    ''' </summary>
    Private Function GravaDados(ByVal pNomeEmpresa As String, ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pDataInicial As String, ByVal pDataFinal As String, ByVal pNomeCampoData As String, ByVal pExisteCampoEmpresa As Boolean, ByVal pDescricaoDaTabela As String) As String
        Dim sb As New StringBuilder
        Dim sbValores As New StringBuilder
        Dim sbComando As New StringBuilder
        Dim sDados As String
        Dim sbu As New StringBuilder
        Dim sbu1 As New StringBuilder
        Dim sbu2 As New StringBuilder
        Dim dt As DataTable
        Dim lIndiceColuna, lIndiceColunaLocal, lIndiceRegistro As Integer
        Dim dsArqXml As New DataSet
        Dim lNomeCampoData As String

        Dim lIntRegistro As Integer
        Dim lCodigoFornecedor As Integer

        ' Sets the file names for this company and table, the same names ProcessamentoBuscaTabela
        ' wrote them under.
        Call MontaNomeArquivoXML(pEmpresa, pNomeTabela)
        Try
            ' The schema is read first so the data keeps the column types the fetch saved, which
            ' the date checks and typed parameters rely on; a missing or unreadable file stops
            ' this table only.
            dsArqXml.ReadXmlSchema("C:" & Conectar.Diretorio & lNomeArquivoXSD)
            dsArqXml.ReadXml("C:" & Conectar.Diretorio & lNomeArquivoXML)
        Catch
            'Não deu certo
            lMensagem = "Erro ao processar a tabela " & pNomeTabela & "." & vbLf & "Empresa: " & pNomeEmpresa
            GravaAuditoria(1, Me.Name, 22, lMensagem)
            MessageBox.Show(lMensagem, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dsArqXml.Dispose()
            Exit Function
        End Try


        ' The XML file holds one table, so Tables(0) is it, and its TableName, as restored from
        ' the schema, becomes the INSERT target.
        dt = dsArqXml.Tables(0)

        lblMensagem.Text = "Gravando dados na tabela: " & pDescricaoDaTabela
        Application.DoEvents()

        ' An empty table does nothing: no connection is opened, nothing is deleted, and no stock
        ' or payable follow-up runs.
        If dt.Rows.Count > 0 Then
            sb.Append("INSERT INTO ")
            sb.Append(dt.TableName)
            sb.Append(" ( ")

            For lIndiceColuna = 0 To dt.Columns.Count - 1
                If lIndiceColuna > 0 Then sb.Append(", ")

                ' A column name containing a space is wrapped in brackets; the inner loop rebuilds
                ' from the original name each time, so "Data do Movimento" becomes "[Data do
                ' Movimento]" once, while "Empresa" stays bare.
                lNomeCampoData = dt.Columns.Item(lIndiceColuna).ColumnName
                For lIndiceColunaLocal = 0 To lNomeCampoData.Length - 1
                    If lNomeCampoData.Chars(lIndiceColunaLocal) = " " Then lNomeCampoData = "[" & dt.Columns.Item(lIndiceColuna).ColumnName & "]"
                Next

                sb.Append(lNomeCampoData)

            Next
            sb.Append(" ) VALUES ( ")

            ' Opens a fresh connection to the central database for this table's checks and
            ' inserts.
            conn = New OleDb.OleDbConnection(gConnectionString)
            conn.Open()

            If dt.Rows.Count > 0 Then
                sbu2.Append("SELECT COUNT(1) FROM ")
                sbu2.Append(pNomeTabela)
                ' sbu holds the WHERE clause shared by the COUNT here and the DELETE below, so
                ' both touch the same rows: this Empresa when flagged, and the date field between
                ' the two dates inclusive.
                If pExisteCampoEmpresa Then
                    sbu.Append(" WHERE Empresa = ")
                    sbu.Append(pEmpresa)
                    sbu.Append(" AND")
                Else
                    sbu.Append(" WHERE")
                End If
                sbu.Append(" [" & pNomeCampoData & "] >= ")
                sbu.Append(preparaData(pDataInicial))
                sbu.Append(" AND [" & pNomeCampoData & "] <= ")
                sbu.Append(preparaData(pDataFinal))
                sbu2.Append(sbu.ToString)

                ' Every row must fall inside the range that the DELETE would clear; a single row
                ' dated 09/03 for a range 10/03 to 12/03 makes the whole table skipped before
                ' anything is counted, deleted or inserted.
                For lIndiceRegistro = 0 To dt.Rows.Count - 1
                    If CDate(dt.Rows(lIndiceRegistro).Item(pNomeCampoData)) < CType(pDataInicial, Date) Or CDate(dt.Rows(lIndiceRegistro).Item(pNomeCampoData)) > CType(pDataFinal, Date) Then
                        lMensagem = "Na empresa de código: " & pEmpresa & vbCrLf
                        lMensagem = lMensagem & "A tabela " & pNomeTabela & " não será processada!" & vbCrLf
                        lMensagem = lMensagem & "Os dados deveriam estar entre: " & pDataInicial & " a " & pDataFinal & vbCrLf
                        lMensagem += "Mas tem registro na data: " & dt.Rows(lIndiceRegistro).Item(pNomeCampoData) & vbCrLf
                        GravaAuditoria(1, Me.Name, 22, lMensagem)
                        MessageBox.Show(lMensagem, "Dados fora do contexto!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        conn.Close()
                        conn.Dispose()
                        Exit Function
                    End If
                Next

                ' Counts rows already stored for this company and range; a count of zero skips
                ' both the question and the lubricant reversal.
                cmd = New OleDbCommand(sbu2.ToString, conn)
                lIndiceRegistro = cmd.ExecuteScalar
                If lIndiceRegistro > 0 Then
                    lMensagem = "A tabela " & pNomeTabela & vbLf
                    lMensagem = lMensagem & "Empresa: " & pNomeEmpresa & vbLf
                    lMensagem = lMensagem & "Referente: " & fMascaraData(pDataInicial) & " a " & fMascaraData(pDataFinal) & vbLf
                    lMensagem = lMensagem & "Existe(m) " & lIndiceRegistro & " registro(s) existente no período informado." & vbLf
                    lMensagem = lMensagem & "Deseja excluílos?"
                    GravaAuditoria(1, Me.Name, 22, lMensagem)

                    ' Must run before the DELETE, because it reads the Movimento_Lubrificante
                    ' rows now in the range to reverse their effect on stock and sub-stock.
                    ' It also runs when deletion is declined, because after the inserts the
                    ' same call with the opposite flag applies every row in the range.
                    If pNomeTabela = "Movimento_Lubrificante" Then
                        'Exclui o estoque de lubrificância e Sub-estoqueVendido
                        Call CalculaEstoqueVenda(pEmpresa, CType(pDataInicial, Date), CType(pDataFinal, Date), True)
                    End If

                    ' On Yes the rows in range are deleted; on No they stay and the fetched rows
                    ' are inserted alongside them.
                    If MessageBox.Show(lMensagem, "Exclusão de Registros!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then


                        sbu1.Append("DELETE FROM ")
                        sbu1.Append(pNomeTabela)
                        sbu1.Append(sbu.ToString)
                        cmd = New OleDbCommand(sbu1.ToString, conn)

                        ' A DELETE that affects no rows is reported but does not stop the inserts.
                        If cmd.ExecuteNonQuery = 0 Then
                            lMensagem = "Erro ao excluir registro"
                            GravaAuditoria(1, Me.Name, 22, lMensagem)
                            MessageBox.Show(lMensagem, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    Else
                        'Não deleta os registros... não faz mais nada.
                    End If

                End If

            End If

            ' Each row gets a new command with one "?" per column; OleDb binds parameters by
            ' position, so the "@p" names are labels only and the AddWithValue order must match
            ' the INSERT column list.
            For lIndiceRegistro = 0 To dt.Rows.Count - 1
                sbValores.Remove(0, sbValores.Length)
                cmd = New OleDbCommand()
                cmd.Connection = conn

                For lIndiceColuna = 0 To dt.Columns.Count - 1
                    If lIndiceColuna > 0 Then sbValores.Append(", ")
                    sbValores.Append("?")

                    ' For Movimento_Despesa_Caixa the Registro value is not copied: the new value
                    ' comes from MovimentoDespesaCaixa.ProximoRegistro for this company, and the
                    ' matching pista cash record is updated to point at it.
                    If pNomeTabela = "Movimento_Despesa_Caixa" Then
                        If dt.Columns.Item(lIndiceColuna).ColumnName = "Registro" Then
                            lIntRegistro = CType(PreparaDadosGenerico(dt.Rows(lIndiceRegistro).Item(lIndiceColuna), dt.Columns.Item(lIndiceColuna).DataType.ToString), Long)
                            lCodigoFornecedor = MovimentoDespesaCaixa.ProximoRegistro(pEmpresa)
                            cmd.Parameters.AddWithValue("@p" & lIndiceColuna, lCodigoFornecedor)
                            ' Builds the text used to find the pista cash record: Complemento,
                            ' then " TM:" and the movement type, then " P:" and the period;
                            ' Complemento LANCHE with type 3 and period 2 gives "LANCHE TM:3 P:2".
                            sDados = dt.Rows(lIndiceRegistro).Item("Complemento")
                            sDados += " TM:" & dt.Rows(lIndiceRegistro).Item("Tipo do Movimento")
                            sDados += " P:" & dt.Rows(lIndiceRegistro).Item("Periodo")
                            ' The lookup also uses the movement date, period and island number,
                            ' with 6 as its last argument. When found, DadosInterno becomes
                            ' "DESPC|@|" plus the new Registro plus "|@|" and the record is saved
                            ' back. A failed lookup or save only shows a message, and the expense
                            ' row is still inserted.
                            If Me.MovimentoCaixaPista.LocalizarRegistroEspecial3(pEmpresa, dt.Rows(lIndiceRegistro).Item("Data do Movimento"), dt.Rows(lIndiceRegistro).Item("Periodo"), dt.Rows(lIndiceRegistro).Item("Numero da Ilha"), sDados, 6) Then
                                Me.MovimentoCaixaPista.DadosInterno = "DESPC|@|" & lCodigoFornecedor & "|@|"
                                If Me.MovimentoCaixaPista.Alterar(pEmpresa, Me.MovimentoCaixaPista.Data, Me.MovimentoCaixaPista.NumeroMovimento) Then

                                Else
                                    MessageBox.Show("Erro ao alterar caixa de pista" & vbCrLf & "Na empresa: " & pNomeEmpresa & vbCrLf & "Despesa de Caixa")
                                End If
                            Else
                                MessageBox.Show("Erro ao alterar caixa de pista" & vbCrLf & "Na empresa: " & pNomeEmpresa & vbCrLf & "Despesa de Caixa")
                            End If
                        Else
                            cmd.Parameters.AddWithValue("@p" & lIndiceColuna, dt.Rows(lIndiceRegistro).Item(lIndiceColuna))
                        End If
                    Else
                        cmd.Parameters.AddWithValue("@p" & lIndiceColuna, dt.Rows(lIndiceRegistro).Item(lIndiceColuna))
                    End If
                Next
                sbValores.Append(" )")

                sbComando.Remove(0, sbComando.Length)
                sbComando.Append(sb.ToString)
                sbComando.Append(sbValores.ToString)
                ' An insert error is audited and shown with the SQL text, and the loop moves on to
                ' the next row, so a table can end up partly written.
                Try
                    cmd.CommandText = sbComando.ToString
                    If cmd.ExecuteNonQuery = 0 Then
                        lMensagem = "Registro não foi incluído."
                        GravaAuditoria(1, Me.Name, 22, lMensagem)
                        MessageBox.Show(lMensagem, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Catch
                    lMensagem = Err.Description & vbLf & sbComando.ToString
                    GravaAuditoria(1, Me.Name, 22, lMensagem)
                    MessageBox.Show(lMensagem, "GravaDados: Erro ao incluir registro.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next

            ' These follow-ups run over the whole range after all inserts, so they act on every
            ' row now stored in it, including rows kept when deletion was declined.
            If pNomeTabela = "Movimento_Lubrificante" Then
                'Adiciona estoque de lubrificância e Sub-estoqueVendido
                Call CalculaEstoqueVenda(pEmpresa, CType(pDataInicial, Date), CType(pDataFinal, Date), False)
            ElseIf pNomeTabela = "Movimento_Despesa_Caixa" Then
                Call GravaBaixaPagar(pEmpresa, CType(pDataInicial, Date), CType(pDataFinal, Date), False)
            End If

            cmd.Dispose()
            ' Closes this table's connection before the next table opens its own.
            conn.Close()
            conn.Dispose()
        End If

        dt.Dispose()
        dsArqXml.Dispose()

    End Function

    ''' <summary>
    ''' Ticks or unticks every row of the grid on the visible tab: tab 0 sets Processa on the
    ''' companies grid, any other tab sets Recebe on the data grid.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        Dim lIndice As Int16
        If TabControl1.SelectedIndex = 0 Then
            If lQtdGridEmpresas > 0 Then
                For lIndice = 0 To lQtdGridEmpresas - 1
                    dtgEmpresas.Item(lIndice, lColEmp_Processa) = pMarca
                Next
            End If
        Else

            If lQtdGrid > 0 Then
                For lIndice = 0 To lQtdGrid - 1
                    dtgDados.Item(lIndice, 0) = pMarca
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a SELECT of all columns over the inclusive date range on the named date field, adding
    ''' the Empresa filter only when flagged; the WHERE here always opens with the date condition,
    ''' so the company clause is optional. Its parameter order, with the dates before the flag, is
    ''' what separates it from the other MontaSbSQL; ProcessamentoBuscaTabela passes the flag third
    ''' and so reaches the other one.
    ''' </summary>
    Private Function MontaSbSQL(ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pDataInicial As DateTime, ByVal pDataFinal As DateTime, ByVal pExisteCampoEmpresa As Boolean, ByVal pNomeCampoData As String) As String
        Dim lSb As New StringBuilder

        lSb.Append("SELECT * FROM ")
        lSb.Append(pNomeTabela)
        lSb.Append(" WHERE [")
        lSb.Append(pNomeCampoData)
        lSb.Append("] >= ")
        lSb.Append(preparaData(pDataInicial))
        lSb.Append(" AND [")
        lSb.Append(pNomeCampoData)
        lSb.Append("] <= ")
        lSb.Append(preparaData(pDataFinal))
        If pExisteCampoEmpresa = True Then
            lSb.Append(" AND Empresa = ")
            lSb.Append(pEmpresa)
        End If

        Return lSb.ToString

    End Function

    ''' <summary>
    ''' Turns a value into a SQL literal for the database kind chosen by bdAccess or bdSqlServer:
    ''' integers as they are, strings in single quotes, dates as month/day/year between # for Access
    ''' or quotes for SQL Server, booleans unchanged. Any other type, or a date, decimal or boolean
    ''' when neither flag is set, returns Nothing.
    ''' </summary>
    Private Function PreparaDados(ByVal xDados As String, ByVal xTipo As String) As String
        If xTipo = "System.Int16" Or xTipo = "System.Int32" Then
            PreparaDados = xDados
        ElseIf xTipo = "System.String" Then
            PreparaDados = "'" & xDados & "'"
        ElseIf xTipo = "System.DateTime" Then
            If bdAccess Then
                PreparaDados = "#" & VB6.Format(CDate(xDados), "mm/dd/yyyy") & "#"
            ElseIf bdSqlServer Then
                PreparaDados = "'" & VB6.Format(CDate(xDados), "mm/dd/yyyy") & "'"
            End If
        ElseIf xTipo = "System.Decimal" Then
            If bdAccess Then
                ' VB6.Format writes the local decimal separator, so the character after the ten
                ' integer digits is forced to a dot. Position 11 holds it: 12.5 gives
                ' 0000000012,50 under a comma locale, then 0000000012.50; a leading minus shifts
                ' it to position 12, so -12.5 becomes -0000000012.50.
                PreparaDados = VB6.Format(CDec(xDados), "0000000000.00")
                If Mid(PreparaDados, 1, 1) = "-" Then
                    Mid(PreparaDados, 12, 1) = "."
                Else
                    Mid(PreparaDados, 11, 1) = "."
                End If
            ElseIf bdSqlServer Then
                ' The negative section has one digit fewer, so the separator sits at position 11
                ' either way: 3.25 gives 0000000003.2500 and -3.25 gives -000000003.2500.
                PreparaDados = VB6.Format(CDec(xDados), "0000000000.0000;-000000000.0000")
                Mid(PreparaDados, 11, 1) = "."
            End If
        ElseIf xTipo = "System.Boolean" Then
            If bdAccess Then
                PreparaDados = xDados
            ElseIf bdSqlServer Then
                PreparaDados = xDados
            End If
        End If

    End Function

    ''' <summary>
    ''' Checks the header dates first, then the data grid; a grid failure leaves focus on the grid,
    ''' and only when both pass does the write start.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim lBolRetorno As Boolean = False

        If Not ValidaDatas() Then
            lBolRetorno = False
        ElseIf Not ValidaCamposGrid() Then
            dtgDados.Focus()
        Else
            lBolRetorno = True
        End If

        ValidaCampos = lBolRetorno

    End Function

    ''' <summary>
    ''' Checks only rows ticked in Recebe: each must hold two valid dates with the start not after
    ''' the end, and the first bad row stops with a message. The result is True only when at least
    ''' one row is ticked and all ticked rows pass; with nothing ticked it returns False without a
    ''' message, so the write button only focuses the grid.
    ''' </summary>
    Private Function ValidaCamposGrid() As Boolean
        Dim lIndice As Int16
        Dim lDataInicial, lDataFinal As Date
        Dim lBolRetorno As Boolean = False

        For lIndice = 0 To lQtdGrid - 1
            If dtgDados.Item(lIndice, 0) = True Then
                If Not IsDate(dtgDados.Item(lIndice, 2)) Then
                    MessageBox.Show("Informe uma data inicial válida para " & dtgDados.Item(lIndice, 1), "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                ElseIf Not IsDate(dtgDados.Item(lIndice, 3)) Then
                    MessageBox.Show("Informe uma data final válida para " & dtgDados.Item(lIndice, 1), "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                ElseIf CDate(dtgDados.Item(lIndice, 2)) > CDate(dtgDados.Item(lIndice, 3)) Then
                    MessageBox.Show("A data final para " & dtgDados.Item(lIndice, 1) & " deve ser maior ou igual a " & dtgDados.Item(lIndice, 2) & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
                lBolRetorno = True
            End If
        Next

        ValidaCamposGrid = lBolRetorno

    End Function

    ''' <summary>
    ''' Validates the header text boxes in order: start date, end date, then start not after end.
    ''' Each failure shows a message and moves focus to the field to correct, and equal dates pass.
    ''' </summary>
    Private Function ValidaDatas() As Boolean
        Dim lBolRetorno As Boolean = False

        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
        ElseIf Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        ElseIf CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
        Else
            lBolRetorno = True
        End If

        ValidaDatas = lBolRetorno

    End Function

    ''' <summary>
    ''' Rebuilds the data grid from scratch with the fixed list of importable tables, each ticked,
    ''' with a zero count and the header dates. Every call discards earlier ticks, counts and
    ''' per-row dates, which is why PreparaImportacaoPista refills them after calling it.
    ''' </summary>
    Private Sub AtualizaGridInclusao()
        Dim dtDg As New DataTable
        Dim Linha As DataRow

        lQtdGrid = 0
        ' The style maps to "Table1" because a DataTable added to a DataSet without a name is
        ' named Table1, the same name DataMember uses below.
        CriaColunasGrid("Table1")
        lDataInicial = CDate(txtDataInicial.Text)
        lDataFinal = CDate(txtDataFinal.Text)

        Try
            lDsDadosGrid = New DataSet
            lDsDadosGrid.Tables.Add(dtDg)

            lDsDadosGrid.Tables(0).Columns.Add("Recebe", GetType(Boolean))
            lDsDadosGrid.Tables(0).Columns.Add("Dados", GetType(String))
            lDsDadosGrid.Tables(0).Columns.Add("DataInicial", GetType(DateTime))
            lDsDadosGrid.Tables(0).Columns.Add("DataFinal", GetType(DateTime))
            lDsDadosGrid.Tables(0).Columns.Add("NomeTabela", GetType(String))
            lDsDadosGrid.Tables(0).Columns.Add("ExisteCampoEmpresa", GetType(Boolean))
            lDsDadosGrid.Tables(0).Columns.Add("NomeCampoData", GetType(String))
            lDsDadosGrid.Tables(0).Columns.Add("QuantidadeRegistro", GetType(Integer))

            Call AdicionaLinhaDeDadosGrid(True, "Abertura de Caixa", lDataInicial, lDataFinal, "AberturaCaixa", "AberturaCaixa", True, "Data da Abertura", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Acerto de Vendas do ECF", lDataInicial, lDataFinal, "AcertoVendaECF", "AcertoVendaECF", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Aferição de Combustível", lDataInicial, lDataFinal, "Movimento_Afericao", "Movimento_Afericao_LMC", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Caixa de Pista", lDataInicial, lDataFinal, "MovimentoCaixaPista", "MovimentoCaixaPista", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Cartão de Crédito", lDataInicial, lDataFinal, "Movimento_Cartao_Credito", "Movimento_Cartao_Credito", True, "Data de Emissao", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Cheque Pré-Datado", lDataInicial, lDataFinal, "Movimento_Cheque", "Movimento_Cheque", True, "Data de Emissao", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Cupom Fiscal", lDataInicial, lDataFinal, "Movimento_Cupom_Fiscal", "Movimento_Cupom_Fiscal", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Despesa de Caixa", lDataInicial, lDataFinal, "Movimento_Despesa_Caixa", "Movimento_Despesa_Caixa", True, "Data do Movimento", 0)
            ' For one particular POP account, the fuel-entry table and the two purchase-invoice
            ' tables are left out, so they are neither fetched nor written for it.
            If lNomeConta <> "contapop@revenda.example" Then
                Call AdicionaLinhaDeDadosGrid(True, "Entrada de Combustível", lDataInicial, lDataFinal, "Entrada_Combustivel", "Entrada_Combustivel_LMC", True, "Data", 0)
            End If
            Call AdicionaLinhaDeDadosGrid(True, "Falta de Caixa", lDataInicial, lDataFinal, "Movimento_Falta_Caixa", "Movimento_Falta_Caixa", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Ítens de Cupom Fiscal", lDataInicial, lDataFinal, "Movimento_Cupom_Fiscal_Item", "Movimento_Cupom_Fiscal_Item", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Mapa Resumo", lDataInicial, lDataFinal, "Mapa_Resumo", "Mapa_Resumo", True, "Data", 0)
            ' Fuel measurement is listed one day later than the other tables, the same shift that
            ' AlteraDataGrid and PreparaImportacaoPista apply.
            Call AdicionaLinhaDeDadosGrid(True, "Medição de Combustível", lDataInicial.AddDays(1), lDataFinal.AddDays(1), "MedicaoCombustivel", "MedicaoCombustivelLMC", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Nota de Abastecimento", lDataInicial, lDataFinal, "Movimento_Nota_Abastecimento", "Movimento_Nota_Abastecimento", True, "Data do Abastecimento", 0)
            If lNomeConta <> "contapop@revenda.example" Then
                Call AdicionaLinhaDeDadosGrid(True, "Nota Fiscal de Entrada (Cab.)", lDataInicial, lDataFinal, "EntradaProdutoCabecalho", "EntradaProdutoCabecalho", True, "Data da Entrada", 0)
                Call AdicionaLinhaDeDadosGrid(True, "Nota Fiscal de Entrada (Ítem)", lDataInicial, lDataFinal, "Entrada_Produto", "Entrada_Produto", True, "Data da Entrada", 0)
            End If
            Call AdicionaLinhaDeDadosGrid(True, "Nota Fiscal de Saída (Cab.)", lDataInicial, lDataFinal, "MovimentoNotaFiscalSaidaCabecalho", "MovimentoNotaFiscalSaidaCabecalho", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Nota Fiscal de Saída (Ítem)", lDataInicial, lDataFinal, "MovimentoNotaFiscalSaidaItem", "MovimentoNotaFiscalSaidaItem", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "NFe (Situacao)", lDataInicial, lDataFinal, "MovimentoNFe", "MovimentoNFe", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "NFe (Cupom)", lDataInicial, lDataFinal, "MovimentoNFeCupom", "MovimentoNFeCupom", True, "Data da NF", 0)
            Call AdicionaLinhaDeDadosGrid(True, "NFe (Cancelada)", lDataInicial, lDataFinal, "MovimentoNFeSaidaCancelada", "MovimentoNFeSaidaCancelada", True, "Data do Cancelamento", 0)
            Call AdicionaLinhaDeDadosGrid(True, "NFe (Inutilizada)", lDataInicial, lDataFinal, "MovimentoNFeSaidaInutilizada", "MovimentoNFeSaidaInutilizada", True, "Data da Inutilizacao", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Venda de Combustível do Escritório", lDataInicial, lDataFinal, "Movimento_Bomba", "Movimento_Bomba", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Venda de Combustível da Pista", lDataInicial, lDataFinal, "Movimento_Bomba_Cupom", "Movimento_Bomba_LMC", True, "Data", 0)
            Call AdicionaLinhaDeDadosGrid(True, "Venda de Produtos", lDataInicial, lDataFinal, "Movimento_Lubrificante", "Movimento_Lubrificante", True, "Data", 0)

            With dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .DataSource = lDsDadosGrid
                .DataMember = "Table1"
                ' lQtdGrid is set only after binding; if anything above throws, it stays at the 0
                ' set at the top and every data-grid loop then does nothing.
                lQtdGrid = lDsDadosGrid.Tables(0).Rows.Count
            End With

        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Lists every company that has a row in ConexaoBdPista, joined to Empresas for its name and
    ''' ordered by that name, each unticked and not processed, with its connection settings in the
    ''' hidden columns.
    ''' </summary>
    Private Sub AtualizaGridEmpresas()
        Dim dsDg As New DataSet
        Dim dtDg As New DataTable
        Dim Linha As DataRow

        Dim lIndice As Int16
        Dim lDataInicial As Date
        Dim lDataFinal As Date

        lQtdGridEmpresas = 0
        CriaColunasGridEmpresas("Table1")


        ' The old data set is disposed and replaced before the grid is rebound, so Processa and
        ' Processado marks from earlier runs are lost on each call.
        If Not IsNothing(lDsDadosGridEmpresas) Then
            lDsDadosGridEmpresas.Dispose()
        End If

        lDsDadosGridEmpresas = New DataSet

        lSQL = "SELECT ConexaoBdPista.Empresa, Empresas.Nome As NomeEmpresa, ConexaoBdPista.Tipo, ConexaoBdPista.IP,"
        lSQL = lSQL & " ConexaoBdPista.Nome, ConexaoBdPista.Porta, ConexaoBdPista.Usuario, ConexaoBdPista.Senha, ConexaoBdPista.Observacao"
        lSQL = lSQL & "  FROM ConexaoBdPista, Empresas"
        lSQL = lSQL & " WHERE ConexaoBdPista.Empresa = Empresas.Codigo"
        lSQL = lSQL & " ORDER BY NomeEmpresa"

        Try

            dsDg = Conectar.MontaDS(lSQL, "Produto")
            Dim dtDadosGridEmpresas As DataTable = dsDg.Tables(0)

            lDsDadosGridEmpresas = New DataSet
            lDsDadosGridEmpresas.Tables.Add(dtDg)

            lDsDadosGridEmpresas.Tables(0).Columns.Add("Processa", GetType(Boolean))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("Processado", GetType(Boolean))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("NomeEmpresa", GetType(String))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("Empresa", GetType(Int16))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("DataInicial", GetType(DateTime))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("DataFinal", GetType(DateTime))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("Tipo", GetType(String))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("IP", GetType(String))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("Nome", GetType(String))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("Porta", GetType(String))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("Usuario", GetType(String))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("Senha", GetType(String))
            lDsDadosGridEmpresas.Tables(0).Columns.Add("Observacao", GetType(String))

            lDataInicial = CDate(txtDataInicial.Text)
            lDataFinal = CDate(txtDataInicial.Text)

            For lIndice = 0 To dsDg.Tables(0).Rows.Count - 1
                ' Values go straight into typed parameters, so a null in any selected column fails
                ' the conversion and falls into the Catch; the grid is then not rebound and
                ' lQtdGridEmpresas stays 0.
                Call AdicionaLinhaDeDadosGridEmpresas(False, False, dsDg.Tables(0).Rows(lIndice).Item("Empresa"), dsDg.Tables(0).Rows(lIndice).Item("NomeEmpresa"), lDataInicial, lDataFinal, dsDg.Tables(0).Rows(lIndice).Item("Tipo"), dsDg.Tables(0).Rows(lIndice).Item("IP"), dsDg.Tables(0).Rows(lIndice).Item("Nome"), dsDg.Tables(0).Rows(lIndice).Item("Porta"), dsDg.Tables(0).Rows(lIndice).Item("Usuario"), dsDg.Tables(0).Rows(lIndice).Item("Senha"), dsDg.Tables(0).Rows(lIndice).Item("Observacao"))
            Next

            With dtgEmpresas
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyleEmpresas)
                .DataSource = lDsDadosGridEmpresas
                .DataMember = "Table1"
                lQtdGridEmpresas = lDsDadosGridEmpresas.Tables(0).Rows.Count
            End With

        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGridEmpresas!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally

        End Try

    End Sub

    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        Call MarcaDesmarcaGrid(False)
    End Sub

    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        Call MarcaDesmarcaGrid(True)
    End Sub

    ''' <summary>
    ''' Buttons stay disabled during the write because the processing calls Application.DoEvents,
    ''' which would otherwise let a second click start another run.
    ''' </summary>
    Private Sub btnGravaDadosServidor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravaDadosServidor.Click
        If ValidaCampos() Then

            Call AtivaDesativaBotoes(False)
            GravaAuditoria(1, Me.Name, 10, "Pedido gravar dados da Pista.")
            Call ProcessamentoGravaDados()
            lblMensagem.Text = ""
            Call AtivaDesativaBotoes(True)
            btnSair.Focus()

        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the fetch stage with all buttons disabled, for the same reason as the write button.
    ''' </summary>
    Private Sub btnBuscaDadosPista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscaDadosPista.Click
        Call AtivaDesativaBotoes(False)
        PreparaImportacaoPista()
        lblMensagem.Text = ""
        Call AtivaDesativaBotoes(True)
    End Sub

    ''' <summary>
    ''' Removes the date mask for editing and selects the first four characters, so typing replaces
    ''' them.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter

        txtDataInicial.Text = fDesmascaraData(txtDataInicial.Text)
        txtDataInicial.SelectionStart = 0
        txtDataInicial.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Enter moves focus to the end date and is swallowed. ValidaInteiro then receives the key
    ''' code, and any key whose code is 0 afterwards is marked handled so it never reaches the box.
    ''' </summary>
    Private Sub txtDataInicial_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        Dim lKeyAscii As Short

        lKeyAscii = Asc(e.KeyChar)
        If lKeyAscii = 13 Then
            lKeyAscii = 0
            txtDataFinal.Focus()
        End If

        Call ValidaInteiro(lKeyAscii)

        If lKeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Re-applies the mask on leaving; the range check and the grid update run only when leaving
    ''' the end date.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave

        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)

    End Sub

    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter

        txtDataFinal.Text = fDesmascaraData(txtDataFinal.Text)
        txtDataFinal.SelectionStart = 0
        txtDataFinal.SelectionLength = 4

    End Sub

    ''' <summary>
    ''' Same filtering as the start date, but Enter moves focus to the fetch button.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim lKeyAscii As Short

        lKeyAscii = Asc(e.KeyChar)
        If lKeyAscii = 13 Then
            lKeyAscii = 0
            btnBuscaDadosPista.Focus()
        End If

        Call ValidaInteiro(lKeyAscii)

        If lKeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' After masking, a valid range is pushed into every data-grid row through AlteraDataGrid; an
    ''' invalid one shows ValidaDatas' message and leaves the rows unchanged.
    ''' </summary>
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave

        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
        If ValidaDatas() Then
            Call AlteraDataGrid()
        End If

    End Sub

    ''' <summary>
    ''' Covers all five buttons, exit included, so the form cannot be closed from its own button
    ''' mid-run.
    ''' </summary>
    Private Sub AtivaDesativaBotoes(ByVal pAtiva As Boolean)

        btnDescmarcaTudo.Enabled = pAtiva
        btnMarcaTudo.Enabled = pAtiva
        btnBuscaDadosPista.Enabled = pAtiva
        btnGravaDadosServidor.Enabled = pAtiva
        btnSair.Enabled = pAtiva

    End Sub

    ''' <summary>
    ''' Fetch stage. For each company ticked in Processa and not yet Processado, it shows the
    ''' company in the labels, opens gConnPista, settles the date range, rebuilds the data grid and
    ''' fetches every listed table into XML files. When several companies qualify, each pass
    ''' rebuilds the data grid and overwrites the labels, lNomeEmpresa and
    ''' lIndiceEmpresaProcessando, so the later write stage sees only the last company reached.
    ''' </summary>
    Private Sub PreparaImportacaoPista()
        Dim lIndiceEmpresa, lIndiceDados As Int16
        Dim lConectado As Boolean = False
        Dim lString As String
        Dim lContador As Integer

        ' Switches to the data tab so per-table progress in the grid and the label is visible.
        TabControl1.SelectedIndex = 1

        ' These defaults stay when no company qualifies.
        lblCodigoEmpresa.Text = "0"
        lblNomeEmpresa.Text = "NÃO EXISTE EMPRESA A IMPORTAR DADOS"

        lNomeEmpresa = ""
        For lIndiceEmpresa = 0 To lQtdGridEmpresas - 1
            lConectado = False
            lString = ""

            ' Processado keeps a company that has already been written from being fetched again.
            If dtgEmpresas.Item(lIndiceEmpresa, lColEmp_Processa) = True And dtgEmpresas.Item(lIndiceEmpresa, lColEmp_Processado) = False Then
                lblCodigoEmpresa.Text = dtgEmpresas.Item(lIndiceEmpresa, lColEmp_Empresa)
                lblNomeEmpresa.Text = dtgEmpresas.Item(lIndiceEmpresa, lColEmp_NomeEmpresa) & " - " & dtgEmpresas.Item(lIndiceEmpresa, lColEmp_IpBD) & "," & dtgEmpresas.Item(lIndiceEmpresa, lColEmp_PortaBD)

                lNomeEmpresa = dtgEmpresas.Item(lIndiceEmpresa, lColEmp_NomeEmpresa)

                lIndiceEmpresaProcessando = lIndiceEmpresa

                ' A connection string is built only for type SQLSERVER, from IP and port as the
                ' data source plus catalog, user and password. For any other type the string stays
                ' empty, Open fails into the Catch, and the company is skipped.
                If dtgEmpresas.Item(lIndiceEmpresa, lColEmp_TipoBD) = "SQLSERVER" Then

                    lString = "PROVIDER=SQLOLEDB.1;DATA SOURCE=" & dtgEmpresas.Item(lIndiceEmpresa, lColEmp_IpBD) & "," & dtgEmpresas.Item(lIndiceEmpresa, lColEmp_PortaBD) & ";INITIAL CATALOG=" & dtgEmpresas.Item(lIndiceEmpresa, lColEmp_NomeBD) & ";USER ID=" & dtgEmpresas.Item(lIndiceEmpresa, lColEmp_UsuarioBD) & ";PASSWORD=" & dtgEmpresas.Item(lIndiceEmpresa, lColEmp_SenhaBD) & ";"

                End If

                Try
                    gConnPista = New OleDb.OleDbConnection(lString)
                    gConnPista.Open()
                    lConectado = True
                Catch lException As Exception
                    MessageBox.Show("Não foi possível abrir a conexão do banco de dados na empresa:" & vbCr & vbLf, "Erro de Conexão!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                If lConectado Then

                    ' With chbMantemDatas ticked, the typed dates are kept as they are.
                    If chbMantemDatas.Checked Then

                    Else
                        ' Otherwise the range starts at the date of the company's last fuel
                        ' measurement, or yesterday when none is found, and ends yesterday but
                        ' never before the start. With today 10/03, a last measurement on 05/03
                        ' gives 05/03 to 09/03, and one on 10/03 gives 10/03 to 10/03.
                        MedicaoCombustivel.NomeTabela = "MedicaoCombustivel"
                        If MedicaoCombustivel.LocalizarUltimo(Val(lblCodigoEmpresa.Text)) Then
                            lDataInicial = MedicaoCombustivel.Data
                        Else
                            lDataInicial = Now.Date.AddDays(-1)
                        End If
                        txtDataInicial.Text = Format(lDataInicial, "dd/MM/yyyy")

                        lDataFinal = Now.Date.AddDays(-1)
                        If lDataFinal < lDataInicial Then lDataFinal = lDataInicial
                        txtDataFinal.Text = Format(lDataFinal, "dd/MM/yyyy")
                    End If

                    Call AtualizaGridInclusao()
                    ' Each row's range is rewritten from the header before its fetch, the
                    ' measurement table again one day later; here the row is matched on the table
                    ' name in column 4.
                    For lIndiceDados = 0 To lQtdGrid - 1
                        dtgDados.Item(lIndiceDados, 2) = txtDataInicial.Text
                        dtgDados.Item(lIndiceDados, 3) = txtDataFinal.Text
                        If dtgDados.Item(lIndiceDados, 4) = "MedicaoCombustivel" Then
                            dtgDados.Item(lIndiceDados, 2) = CDate(txtDataInicial.Text).AddDays(1)
                            dtgDados.Item(lIndiceDados, 3) = CDate(txtDataFinal.Text).AddDays(1)
                        End If

                        ' The stored count ticks Recebe when above zero, so only tables with rows
                        ' are written unless the user changes the ticks.
                        lContador = ProcessamentoBuscaTabela(Val(lblCodigoEmpresa.Text), dtgDados.Item(lIndiceDados, 4), dtgDados.Item(lIndiceDados, 2), dtgDados.Item(lIndiceDados, 3), dtgDados.Item(lIndiceDados, 6), dtgDados.Item(lIndiceDados, 1))
                        dtgDados.Item(lIndiceDados, 7) = lContador
                        If lContador > 0 Then
                            dtgDados.Item(lIndiceDados, 0) = True
                        Else
                            dtgDados.Item(lIndiceDados, 0) = False
                            ' An empty fuel measurement table is the only one that raises a
                            ' warning.
                            If dtgDados.Item(lIndiceDados, 4) = "MedicaoCombustivel" Then
                                MessageBox.Show("Atenção! Tabela: " & dtgDados.Item(lIndiceDados, 4) & vbCrLf & "Não Tem Registro dentro do período informado!", "Tabela Importante Sem Registro!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        End If
                        Application.DoEvents()
                    Next
                    ' The pista connection is closed once this company's tables are fetched; the
                    ' write stage works from the files instead.
                    gConnPista.Close()
                    gConnPista = Nothing
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Fetches one table for one company from the pista database through MontaDsPista and saves it
    ''' as XML plus schema under C: and Conectar.Diretorio, the names GravaDados later reads.
    ''' Returns the row count, or 0 when any step fails, which leaves Recebe unticked for that
    ''' table.
    ''' </summary>
    Private Function ProcessamentoBuscaTabela(ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pNomeCampoData As String, ByVal pDescricaoDaTabela As String) As Integer
        Dim dsDadosOrigem As New DataSet
        Dim lRecordCount As Integer = 0

        Try


            lblMensagem.Text = "Buscando dados da tabela: " & pDescricaoDaTabela
            Application.DoEvents()

            Call Me.MontaNomeArquivoXML(pEmpresa, pNomeTabela)

            lSQL = Me.MontaSbSQL(pEmpresa, pNomeTabela, True, pDataInicial, pDataFinal, pNomeCampoData)
            dsDadosOrigem = MontaDsPista(lSQL, pNomeTabela)

            ' The XSD is saved next to the data so GravaDados can restore the column types before
            ' reading.
            dsDadosOrigem.WriteXml("C:" & Conectar.Diretorio & lNomeArquivoXML)
            dsDadosOrigem.WriteXmlSchema("C:" & Conectar.Diretorio & lNomeArquivoXSD)

            lRecordCount = dsDadosOrigem.Tables(0).Rows.Count

            dsDadosOrigem.Dispose()
        Catch lex As Exception
            MessageBox.Show("Erro na rotina: ProcessamentoBuscaTabela", "Erro Desconhecido", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lRecordCount

    End Function

    ''' <summary>
    ''' Builds the file names from the table name, an underscore and the company code padded to two
    ''' digits, sets both form fields and returns the XML name. Mapa_Resumo for company 3 gives
    ''' Mapa_Resumo_03.XSD and Mapa_Resumo_03.XML; codes of three or more digits are neither padded
    ''' nor cut, so 125 gives Mapa_Resumo_125.XML.
    ''' </summary>
    Private Function MontaNomeArquivoXML(ByVal pEmpresa As Integer, ByVal pNomeTabela As String) As String
        Dim lSB As New StringBuilder


        lSB.Append(pNomeTabela)
        lSB.Append("_")
        lSB.Append(Format(pEmpresa, "00").ToString)
        lSB.Append(".XSD")
        lNomeArquivoXSD = lSB.ToString
        lSB.Replace("XSD", "XML")
        lNomeArquivoXML = lSB.ToString

        Return lSB.ToString

    End Function

    ''' <summary>
    ''' Builds the fetch query: all columns of the table for the company, over the inclusive date
    ''' range on the named date field. The date conditions are appended with AND, so they need the
    ''' Empresa clause before them, and ProcessamentoBuscaTabela passes True. Mapa_Resumo, company 3
    ''' and field Data give SELECT * FROM Mapa_Resumo WHERE Empresa = 3 AND [Data] &gt;= ... AND
    ''' [Data] &lt;= ..., with the dates as preparaData renders them.
    ''' </summary>
    Private Function MontaSbSQL(ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pExisteCampoEmpresa As Boolean, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pNomeCampoData As String) As String
        Dim lSB As New StringBuilder
        Dim lString As String

        lSB.Append("SELECT * FROM ")
        lSB.Append(pNomeTabela)
        If pExisteCampoEmpresa = True Then
            lSB.Append(" WHERE Empresa = ")
            lSB.Append(pEmpresa)
        End If

        ' AcertoVendaECF is fetched on its Data column within the chosen range.
        If pNomeTabela = "AcertoVendaECF" Then
            lSB.Append(" AND Data >= ")
            lSB.Append(preparaData(pDataInicial))
            lSB.Append(" AND Data <= ")
            lSB.Append(preparaData(pDataFinal))
        Else
            lSB.Append(" AND [" & pNomeCampoData & "] >= ")
            lSB.Append(preparaData(pDataInicial))
            lSB.Append(" AND [" & pNomeCampoData & "] <= ")
            lSB.Append(preparaData(pDataFinal))
        End If

        Return lSB.ToString

    End Function

    ''' <summary>
    ''' Write stage: calls GravaDados for every ticked row, always with the company from the code
    ''' label and lNomeEmpresa and with the company flag True, using the row's own dates, table name
    ''' and date field. Afterwards the company row lIndiceEmpresaProcessando is marked Processado
    ''' whether or not each table succeeded. The XML and XSD files are then deleted, so writing
    ''' again needs a new fetch.
    ''' </summary>
    Private Sub ProcessamentoGravaDados()
        Dim lIndiceDados As Int16

        For lIndiceDados = 0 To lQtdGrid - 1
            If dtgDados.Item(lIndiceDados, 0) = True Then
                ' Dates are passed as the grid cells' text, which GravaDados converts back with
                ' CType and CDate.
                Call GravaDados(lNomeEmpresa, Val(lblCodigoEmpresa.Text), dtgDados.Item(lIndiceDados, 4), dtgDados.Item(lIndiceDados, 2).ToString, dtgDados.Item(lIndiceDados, 3).ToString, dtgDados.Item(lIndiceDados, 6), True, dtgDados.Item(lIndiceDados, 1))
                lMensagem = "Processado:" & lblCodigoEmpresa.Text & "-" & lNomeEmpresa & "-" & fMascaraData(dtgDados.Item(lIndiceDados, 2)) & " a " & fMascaraData(dtgDados.Item(lIndiceDados, 3))
            End If
        Next

        lMensagem = "Processamento foi concluído em sua plenitude!"
        GravaAuditoria(1, Me.Name, 22, lMensagem)
        ' The mark keeps PreparaImportacaoPista from picking the same company on the next fetch.
        dtgEmpresas.Item(lIndiceEmpresaProcessando, lColEmp_Processado) = True

        Call DeletaArquivosXmlDoHD()

        MessageBox.Show(lMensagem, "Processamento concluído!", MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    ''' <summary>
    ''' Applies each Movimento_Lubrificante row of the company and range to stock and to sub-stock,
    ''' passing pAdiciona through unchanged to both AlterarQuantidade calls; GravaDados calls this
    ''' with opposite values before the DELETE and after the inserts. Each row has its own Try, so
    ''' one failure is shown and the remaining rows still run.
    ''' </summary>
    Private Sub CalculaEstoqueVenda(ByVal pEmpresa As Short, ByVal pDataInicial As DateTime, ByVal pDataFinal As DateTime, ByVal pAdiciona As Boolean)

        Dim lIndice As Short
        Dim dsDadosOrigem As New DataSet
        Dim dvDadosOrigem As New DataView
        Dim lString As String

        lString = "SELECT [Codigo do Produto2], [Codigo do Tipo do SubEstoque], Quantidade"
        lString = lString & "  FROM Movimento_Lubrificante"
        lString = lString & " WHERE Empresa = " & pEmpresa
        lString = lString & "   AND Data >= " & preparaData(pDataInicial)
        lString = lString & "   AND Data <= " & preparaData(pDataFinal)
        lString = lString & " ORDER BY [Codigo do Produto2]"
        dsDadosOrigem = MovimentoLubrificante.MontaDS(lString)
        dvDadosOrigem = dsDadosOrigem.Tables(0).DefaultView

        For lIndice = 0 To dvDadosOrigem.Count - 1
            Try
                If Estoque.AlterarQuantidade(pEmpresa, dvDadosOrigem.Item(lIndice)("Codigo do Produto2"), dvDadosOrigem.Item(lIndice)("Quantidade"), pAdiciona) = False Then
                    MessageBox.Show("Não foi possível alterar o estoque!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                If SubEstoque.AlterarQuantidade(pEmpresa, dvDadosOrigem.Item(lIndice)("Codigo do Produto2"), dvDadosOrigem.Item(lIndice)("Codigo do Tipo do SubEstoque"), dvDadosOrigem.Item(lIndice)("Quantidade"), pAdiciona) = False Then
                    MessageBox.Show("Não foi possível alterar o sub-estoque!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch
                MessageBox.Show("Erro não identificado ao alterar o estoque.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

            End Try

        Next

    End Sub

    ''' <summary>
    ''' Creates a payable write-off for every Movimento_Despesa_Caixa row of the company and range.
    ''' Each Registro is looked up and copied into BaixaPagar, with issue, due and payment dates all
    ''' set to the movement date and both amounts to its value, then saved with Incluir. A failed
    ''' lookup, failed insert or error is audited and shown, and the loop continues.
    ''' </summary>
    Private Sub GravaBaixaPagar(ByVal pEmpresa As Short, ByVal pDataInicial As DateTime, ByVal pDataFinal As DateTime, ByVal pAdiciona As Boolean)

        Dim lIndice As Short
        Dim dsDadosOrigem As New DataSet
        Dim dvDadosOrigem As New DataView
        Dim lString As String
        Dim lRegistro As Integer

        lString = "SELECT Registro"
        lString = lString & "  FROM Movimento_Despesa_Caixa"
        lString = lString & " WHERE Empresa = " & pEmpresa
        lString = lString & "   AND [Data do Movimento] >= " & preparaData(pDataInicial)
        lString = lString & "   AND [Data do Movimento] <= " & preparaData(pDataFinal)
        lString = lString & " ORDER BY Registro"

        dsDadosOrigem = MovimentoDespesaCaixa.MontaDS(lString)
        dvDadosOrigem = dsDadosOrigem.Tables(0).DefaultView

        For lIndice = 0 To dvDadosOrigem.Count - 1
            Try
                lRegistro = dvDadosOrigem.Item(lIndice)("Registro")
                If MovimentoDespesaCaixa.LocalizarCodigo(pEmpresa, lRegistro) Then

                    BaixaPagar.Empresa = MovimentoDespesaCaixa.Empresa
                    BaixaPagar.Registro = MovimentoDespesaCaixa.Registro

                    BaixaPagar.CodigoFornecedor = MovimentoDespesaCaixa.CodigoFornecedor
                    ' When the supplier cannot be found, the write-off still goes ahead under a
                    ' fixed placeholder name.
                    If Fornecedor.LocalizarCodigo(pEmpresa, MovimentoDespesaCaixa.CodigoFornecedor) Then
                        BaixaPagar.NomeFornecedor = Fornecedor.Nome
                    Else
                        BaixaPagar.NomeFornecedor = "** NAO IDENTIFICADO **"
                    End If

                    BaixaPagar.DataEmissao = MovimentoDespesaCaixa.DataMovimento
                    BaixaPagar.DataVencimento = MovimentoDespesaCaixa.DataMovimento
                    BaixaPagar.Valor = MovimentoDespesaCaixa.Valor

                    BaixaPagar.NumeroDocumento = MovimentoDespesaCaixa.NumeroDocumento

                    BaixaPagar.LocalCobranca = 1 'ESCRITORIO

                    BaixaPagar.CodigoConta = MovimentoDespesaCaixa.CodigoConta
                    BaixaPagar.Complemento = MovimentoDespesaCaixa.Complemento

                    BaixaPagar.DataDigitacao = MovimentoDespesaCaixa.DataDigitacao
                    BaixaPagar.DataPagamento = MovimentoDespesaCaixa.DataMovimento
                    BaixaPagar.ValorPagamento = MovimentoDespesaCaixa.Valor
                    BaixaPagar.NumeroMovimentoCaixa = MovimentoDespesaCaixa.NumeroMovimentoCaixaCredito
                    ' No cash write-off movement is linked; only the crediting cash movement
                    ' number is carried over.
                    BaixaPagar.NumeroMovimentoCaixaBaixa = 0
                    BaixaPagar.TipoBaixa = 2 'DESPESA DE CAIXA

                    If BaixaPagar.Incluir() = False Then
                        lMensagem = "Não foi possível incluir o registro de Baixa_Pagar! Empresa=" & pEmpresa & " Registro=" & lRegistro
                        GravaAuditoria(1, Me.Name, 22, lMensagem)
                        MessageBox.Show(lMensagem, "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    lMensagem = "Não foi possível localizar o registro de Despesa de Caixa! Empresa=" & pEmpresa & " Registro=" & lRegistro
                    GravaAuditoria(1, Me.Name, 22, lMensagem)
                    MessageBox.Show(lMensagem, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch
                lMensagem = "Erro não identificado ao incluir o registro de Baixa_Pagar. Empresa" & pEmpresa & " Registro=" & lRegistro
                GravaAuditoria(1, Me.Name, 22, lMensagem)
                MessageBox.Show(lMensagem, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

            End Try

        Next

    End Sub

    ''' <summary>
    ''' Added in the constructor rather than through Handles; forwards every key event to
    ''' TeclaFuncao together with btnSair.
    ''' </summary>
    Private Sub ImportaDadosPista_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, Nothing, btnSair)
    End Sub
End Class
