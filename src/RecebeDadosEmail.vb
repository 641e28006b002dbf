Option Strict Off
Option Explicit On

Imports CadastroDLL
Imports ComunicaDLL
Imports System.Text
Imports OleDb
Imports System.IO
''' <summary>
''' Form that fetches mailed archives, unpacks the XML and XSD table exports they contain into a
''' folder on drive C, and lists each export as a grid row. On request it imports the checked rows
''' into the local database, replacing the rows already stored for the same company and period.
''' </summary>
Public Class RecebeDadosEmail

    ''' <summary>
    ''' The KeyDown handler is attached here rather than through a Handles clause. Every key the
    ''' form receives goes to TeclaFuncao, together with btnSair.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        AddHandler MyBase.KeyDown, AddressOf RecebeDadosEmail_KeyDown
    End Sub

    ''' <summary>
    ''' lNomeArquivoXML and lNomeArquivoXSD hold the names last built by MontaNomeArquivoXML.
    ''' GravaDados reads them straight after that call, so the two fields carry the names from one
    ''' method to the other and must be built before each read.
    ''' </summary>
    Private lNomeArquivoXML As String
    Private lNomeArquivoXSD As String
    ''' <summary>
    ''' Path of the attachment being saved and unpacked. It is rewritten for each email row in
    ''' LoopRecebeEmail and LoopProcessaEmail.
    ''' </summary>
    Private lNomeArquivoCompactado As String
    ''' <summary>
    ''' Up to 1201 file names (indices 0 to 1200). PegaNomeDosArquivosXmlNoHD fills them from index
    ''' 0 with no gaps, and PreencheDatas stops at the first empty slot.
    ''' </summary>
    Private lNomeArquivo(1200) As String
    Private lSQL As String
    ''' <summary>
    ''' Unprocessed emails joined with their attachment names. LoopRecebeEmail fills it and
    ''' LoopProcessaEmail reuses it, so processing depends on a receive having run first in the same
    ''' form.
    ''' </summary>
    Private lDtEmail As DataTable
    Private lMensagem As String
    ''' <summary>
    ''' The handlers and loops share this start/end pair. A click handler stamps lTempoI, and the
    ''' loop it calls subtracts it from lTempoF to show elapsed seconds.
    ''' </summary>
    Private lTempoI As Date
    Private lTempoF As Date
    Private lDiferenca As TimeSpan
    ''' <summary>
    ''' Row count of the grid table. Every loop that reads dtgDados cells by index uses it as its
    ''' upper bound, so it must be reset whenever the grid is rebuilt.
    ''' </summary>
    Private lQtdGrid As Short
    ''' <summary>
    ''' Both are rebuilt on every AtualizaGridInclusao. The style's MappingName and the DataSet's
    ''' table name must both be "Table1" for the grid to apply the style.
    ''' </summary>
    Private lTableStyle As System.Windows.Forms.DataGridTableStyle
    Private dsDadosGrid As System.Data.DataSet
    Private BaixaPagar As New CadastroDLL.cBaixaPagar
    Private EmailRecebido As New CadastroDLL.cEmailRecebido
    Private Empresa As New CadastroDLL.cEmpresa
    Private Estoque As New CadastroDLL.cEstoque
    Private Fornecedor As New CadastroDLL.cFornecedor
    Public RecebeEmail As New cRecebeEmail
    Private MovimentoCaixaPista As New CadastroDLL.cMovimentoCaixaPista
    Private MovimentoDespesaCaixa As New CadastroDLL.cMovimentoDespesaCaixa
    Private MovimentoLubrificante As New CadastroDLL.cMovimentoLubrificante
    Private Produto As New CadastroDLL.cProduto
    Private SubEstoque As New CadastroDLL.cSubEstoque
    ''' <summary>
    ''' Connection and command used only inside GravaDados. They are opened and closed within one
    ''' call and are not shared with the CadastroDLL classes.
    ''' </summary>
    Private conn As OleDb.OleDbConnection
    Private cmd As OleDb.OleDbCommand
    Private drTabela As OleDb.OleDbDataReader


#Region "Processamentos iniciais da classe"
    ''' <summary>
    ''' Writes the closing audit entry through Finaliza whenever the form is closed, whichever way
    ''' it was closed.
    ''' </summary>
    Private Sub RecebeDadosEmail_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub
    ''' <summary>
    ''' Writes the opening audit entry, restores the normal cursor and centres the form.
    ''' </summary>
    Private Sub RecebeDadosEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GravaAuditoria(1, Me.Name, 1, "")
        Cursor.Current = System.Windows.Forms.Cursors.Arrow
        CentraForm(Me)
    End Sub
#End Region

#Region "Rotinas do DataGrid em Tempo de Execução"
    ''' <summary>
    ''' Appends one grid row. Its fields are in the same order as the columns built by
    ''' AtualizaGridInclusao. AcceptChanges marks the new row as unchanged, so the table holds no
    ''' pending additions.
    ''' </summary>
    Private Sub AdicionaLinhaDeDadosGrid(ByVal pProcessa As Boolean, ByVal pNomeEmpresa As String, ByVal pDados As String, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pNomeTabela As String, ByVal pExisteCampoEmpresa As Boolean, ByVal pNomeCampoData As String, ByVal pEmpresa As Short)
        Dim row As DataRow = dsDadosGrid.Tables(0).NewRow

        row("Processa") = pProcessa
        row("NomeEmpresa") = pNomeEmpresa
        row("Dados") = pDados
        row("DataInicial") = pDataInicial
        row("DataFinal") = pDataFinal
        row("NomeTabela") = pNomeTabela
        row("ExisteCampoEmpresa") = pExisteCampoEmpresa
        row("NomeCampoData") = pNomeCampoData
        row("Empresa") = pEmpresa

        dsDadosGrid.Tables(0).Rows.Add(row)
        dsDadosGrid.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from nothing. It creates the column styles, builds an empty table whose
    ''' columns copy the names and types of a schema query, fills rows from the files on disk
    ''' through PreencheDatas, then binds the grid and records the row count.
    ''' </summary>
    Private Sub AtualizaGridInclusao()
        Dim lDs As New Data.DataSet
        Dim lDt As New System.Data.DataTable

        ' lQtdGrid is zeroed before anything can fail. A failure inside the Try then leaves the
        ' loops over grid rows with nothing to visit.
        lQtdGrid = 0
        CriaColunasGrid("Table1")
        If Not (IsNothing(dsDadosGrid)) Then
            dsDadosGrid.Dispose()
        End If
        ' A DataTable added without a name is named "Table1" by the DataSet. That name matches the
        ' style's MappingName and the DataMember set below.
        dsDadosGrid = New Data.DataSet

        ' The Produto columns are borrowed only for their types under the grid's aliases: boolean
        ' for the two flags, text for the names, date for the two dates, and the group code type
        ' for Empresa. Only the column names and types are copied below; no row data is copied.
        lSQL = "SELECT Produto.Inativo AS Processa, Produto.Nome AS NomeEmpresa, Produto.Nome AS Dados, "
        lSQL &= "Produto.[Data do Acerto] AS DataInicial, Produto.[Data do Acerto] AS DataFinal, "
        lSQL &= "Produto.Nome AS NomeTabela, Produto.Inativo AS ExisteCampoEmpresa, "
        lSQL &= "Produto.Nome AS NomeCampoData, Produto.[Codigo do Grupo] AS Empresa"
        lSQL &= "  FROM Produto"
        lSQL &= " WHERE Codigo = " & 0

        Try
            ' If MontaDS throws, the Catch shows the error and the grid stays unbound with
            ' lQtdGrid at 0.
            lDs = Conectar.MontaDS(lSQL, "Produto")

            dsDadosGrid.Tables.Add(lDt)
            Dim lCont As Short
            ' Copies each column name and type, in query order. The column order here is the order
            ' the grid row fields are filled in AdicionaLinhaDeDadosGrid.
            For lCont = 0 To lDs.Tables(0).Columns.Count - 1
                dsDadosGrid.Tables(0).Columns.Add(lDs.Tables(0).Columns(lCont).ColumnName, lDs.Tables(0).Columns(lCont).DataType)
            Next
            Dim lDt2 As System.Data.DataTable
            lDt2 = lDs.Tables(0)
            ' Rows are added after the columns exist and before binding, so the grid shows them at
            ' once when DataSource is set.
            PreencheDatas()
            With Me.dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(lTableStyle)
                .DataSource = Me.dsDadosGrid
                .DataMember = "Table1"
                lQtdGrid = dsDadosGrid.Tables(0).Rows.Count
            End With
        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaDataGrid!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Moves the stock of every lubricant movement of one company in a date range. GravaDados calls
    ''' it with True on the rows about to be deleted and with False on the rows just inserted, so
    ''' the two calls move quantities in opposite directions.
    ''' </summary>
    Private Sub CalculaEstoqueVenda(ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pAdiciona As Boolean)
        Dim lDs As New System.Data.DataSet
        Dim lDv As New System.Data.DataView
        Dim lContRegistro As Short
        Dim lSQL As String

        ' Reads the movements currently in the database. When GravaDados calls this before its
        ' DELETE, the rows read are the old ones; when it calls it after the inserts, they are the
        ' imported ones.
        lSQL = "SELECT [Codigo do Produto2], [Codigo do Tipo do SubEstoque], Quantidade"
        lSQL &= "  FROM Movimento_Lubrificante"
        lSQL &= " WHERE Empresa = " & pEmpresa
        lSQL &= "   AND Data >= " & preparaData(pDataInicial)
        lSQL &= "   AND Data <= " & preparaData(pDataFinal)
        lSQL &= " ORDER BY [Codigo do Produto2]"
        lDs = MovimentoLubrificante.MontaDS(lSQL)
        lDv = lDs.Tables(0).DefaultView

        ' Each row is handled on its own. A failed update or exception shows a message and the
        ' loop goes on to the next movement, so partial stock changes are possible.
        For lContRegistro = 0 To lDv.Count() - 1
            Try
                ' The main stock and the sub-stock are updated independently. A false result from
                ' one does not skip the other.
                If Not Me.Estoque.AlterarQuantidade(pEmpresa, CInt(lDv.Item(lContRegistro).Item("Codigo do Produto2")), CDec(lDv.Item(lContRegistro).Item("Quantidade")), pAdiciona) Then
                    MessageBox.Show("Não foi possível alterar o estoque!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                If Not Me.SubEstoque.AlterarQuantidade(pEmpresa, CInt(lDv.Item(lContRegistro).Item("Codigo do Produto2")), CShort(lDv.Item(lContRegistro).Item("Codigo do Tipo do SubEstoque")), CDec(lDv.Item(lContRegistro).Item("Quantidade")), pAdiciona) Then
                    MessageBox.Show("Não foi possível alterar o sub-estoque!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch
                ' Covers conversion errors too, such as a null Quantidade or a sub-stock type
                ' outside the Short range.
                MessageBox.Show("Erro não identificado ao alterar o estoque.", "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Builds the grid style. The order of the Add calls fixes the column indices the rest of the
    ''' form reads with dtgDados.Item: 0 Processa, 1 NomeEmpresa, 2 Dados, 3 DataInicial, 4
    ''' DataFinal, 5 NomeTabela, 6 ExisteCampoEmpresa, 7 NomeCampoData, 8 Empresa. Reordering these
    ''' calls breaks ProcessamentoRecebe and ValidaDatasGrid.
    ''' </summary>
    Private Sub CriaColunasGrid(ByVal pNomeTabela As String)
        lTableStyle = New System.Windows.Forms.DataGridTableStyle
        lTableStyle.MappingName = pNomeTabela

        Dim lcolNumericBoolean01 As System.Windows.Forms.DataGridBoolColumn = New System.Windows.Forms.DataGridBoolColumn
        'aqui posso definir imagages ao invés de string para os valores true e false
        'se também preciso definir imagem de exibição para o null basta utilizar o AllowNull,
        'utilizado em forms é bem mais complicado nessa definição.
        With lcolNumericBoolean01
            .MappingName = "Processa"
            .HeaderText = "Processa"
            .Width = 60
            .NullText = ""
            .ReadOnly = False
            ' A null in Processa is shown and treated as unchecked. It is one of only three
            ' editable columns, with the two dates.
            .NullValue = .FalseValue

        End With
        lTableStyle.GridColumnStyles.Add(lcolNumericBoolean01)

        Dim lcolDescNumeric As New System.Windows.Forms.DataGridTextBoxColumn
        With lcolDescNumeric
            .MappingName = "NomeEmpresa"
            .HeaderText = "Nome da Empresa"
            .Width = 200
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lcolDescNumeric)

        lcolDescNumeric = New System.Windows.Forms.DataGridTextBoxColumn
        With lcolDescNumeric
            .MappingName = "Dados"
            .HeaderText = "Dados a Serem Enviados"
            .Width = 200
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lcolDescNumeric)

        lcolDescNumeric = New System.Windows.Forms.DataGridTextBoxColumn
        With lcolDescNumeric
            .MappingName = "DataInicial"
            .HeaderText = "Data Inicial"
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(lcolDescNumeric)

        lcolDescNumeric = New System.Windows.Forms.DataGridTextBoxColumn
        With lcolDescNumeric
            .MappingName = "DataFinal"
            .HeaderText = "Data Final"
            .Width = 70
            .NullText = ""
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .ReadOnly = False
        End With
        lTableStyle.GridColumnStyles.Add(lcolDescNumeric)

        lcolDescNumeric = New System.Windows.Forms.DataGridTextBoxColumn
        With lcolDescNumeric
            .MappingName = "NomeTabela"
            .HeaderText = "Nome da Tabela"
            ' A width of 0 hides the column, but its values are still read by index, so hidden
            ' columns 5 to 8 carry what GravaDados needs.
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lcolDescNumeric)

        Dim lcolBoolean02 As System.Windows.Forms.DataGridBoolColumn = New System.Windows.Forms.DataGridBoolColumn
        With lcolBoolean02
            .MappingName = "ExisteCampoEmpresa"
            .HeaderText = "Existe Campo Empresa"
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lcolBoolean02)

        lcolDescNumeric = New System.Windows.Forms.DataGridTextBoxColumn
        With lcolDescNumeric
            .MappingName = "NomeCampoData"
            .HeaderText = "Nome do Campo Data"
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lcolDescNumeric)

        lcolDescNumeric = New System.Windows.Forms.DataGridTextBoxColumn
        With lcolDescNumeric
            .MappingName = "Empresa"
            .HeaderText = "Empresa"
            .Width = 0
            .NullText = ""
            .ReadOnly = True
        End With
        lTableStyle.GridColumnStyles.Add(lcolDescNumeric)
    End Sub
    ''' <summary>
    ''' Sets column 0 of every listed row to the given value. With an empty grid lQtdGrid is 0 and
    ''' nothing is touched.
    ''' </summary>
    Private Sub MarcaDesmarcaGrid(ByVal pMarca As Boolean)
        If lQtdGrid > 0 Then
            Dim lContDtgDados As Short
            For lContDtgDados = 0 To lQtdGrid - 1
                dtgDados.Item(lContDtgDados, 0) = pMarca
            Next
        End If
    End Sub
#End Region


#Region "Processos de Recebimento de Email"
    ''' <summary>
    ''' Removes leftover exports from the working folder. This runs before a new download and after
    ''' processing, so old files cannot reappear in the grid.
    ''' </summary>
    Private Sub DeletaArquivosXmlDoHD()
        Dim lArq As FileInfo
        Dim lListaArquivos() As String
        Dim i As Integer
        Dim j As Integer = -1

        'se tem arquivo antigo dentro do diretório para o qual estou copiando os arquivo vindos por email, apago-os
        'isso por que se não existirem novos arquivos vindos por email, ja que outros podem ja estar sendo processados
        lListaArquivos = Directory.GetFiles("C:" & Conectar.Diretorio, "*.X*")
        lArq = New FileInfo("TESTE.TXT")

        ' With an empty folder there is nothing to do, and the method returns without touching the
        ' disk.
        If lListaArquivos.Length = 0 Then
        Else
            For i = 0 To lListaArquivos.Length - 1
                If lListaArquivos(i).Substring(lListaArquivos(i).Length - 3, 3).ToUpper = "XML" Or _
                    lListaArquivos(i).Substring(lListaArquivos(i).Length - 3, 3).ToUpper = "XSD" Or _
                    lListaArquivos(i).Substring(lListaArquivos(i).Length - 3, 3).ToUpper = "XSX" Then
                    lArq = New FileInfo(lListaArquivos(i).ToString())
                    lArq.Delete()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unpacks one archive by running an external archiver on it and waiting for it to finish. The
    ''' archive is deleted afterwards whether or not extraction produced files, since the exit code
    ''' is not checked. A missing archive only shows a warning.
    ''' </summary>
    Private Sub DescompactaArquivosNoHD(ByVal pNomeArquivo As String)
        Dim lNumero As Integer
        If gArqTxt.FileExists(pNomeArquivo) Then
            ' Any double quotes in the path are stripped, so the path stays one quoted argument
            ' even when it contains spaces.
            Dim lInfo As New System.Diagnostics.ProcessStartInfo("C:\Arquivos de programas\WinRar\WinRar.exe", "E -Y " & Chr(34) & pNomeArquivo.Replace(Chr(34), "") & Chr(34))
            ' The working directory is the folder that DeletaArquivosXmlDoHD cleans and
            ' PegaNomeDosArquivosXmlNoHD scans, which is where the unpacked files are looked for.
            lInfo.WorkingDirectory = "C:" & Conectar.Diretorio
            ' Started as a program of its own: Mono's shell drops the drive from the program's name.
            lInfo.UseShellExecute = False
            lInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
            Dim lProcesso As System.Diagnostics.Process = System.Diagnostics.Process.Start(lInfo)
            ' WaitForExit blocks the form until the archiver ends. This is required because the
            ' archive is deleted right after, and the grid is read from the extracted files.
            lProcesso.WaitForExit()
            lNumero = lProcesso.Id
            lProcesso.Close()
            gArqTxt.DeleteFile(pNomeArquivo, True)
        Else
            MessageBox.Show("Não possível localizar o arquivo " & pNomeArquivo, "Arquivo Inexistente!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
    ''' <summary>
    ''' Writes the audit entry for leaving the form. It is called from the Closed handler.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub
    ''' <summary>
    ''' Creates one paid-bill record for each cash expense of a company in a date range, copying its
    ''' fields from the expense. Each failure is audited and shown, and the loop continues with the
    ''' next expense.
    ''' </summary>
    Private Sub GravaBaixaPagar(ByVal pEmpresa As Short, ByVal pDataInicial As Date, ByVal pDataFinal As Date, ByVal pAdiciona As Boolean)
        Dim lDs As New System.Data.DataSet
        Dim lDv As New System.Data.DataView
        Dim lContRegistro As Short
        Dim lRegistro As Integer
        Dim lSQL As String

        ' Only the Registro keys are read here. The full record is loaded again through
        ' LocalizarCodigo, so the copy below uses the class's own field values.
        lSQL = "SELECT Registro"
        lSQL &= "  FROM Movimento_Despesa_Caixa"
        lSQL &= " WHERE Empresa = " & pEmpresa
        lSQL &= "   AND [Data do Movimento] >= " & preparaData(pDataInicial)
        lSQL &= "   AND [Data do Movimento] <= " & preparaData(pDataFinal)
        lSQL &= " ORDER BY Registro"
        lDs = MovimentoDespesaCaixa.MontaDS(lSQL)
        lDv = lDs.Tables(0).DefaultView

        For lContRegistro = 0 To lDv.Count() - 1
            Try
                lRegistro = CInt(lDv.Item(lContRegistro).Item("Registro"))
                ' The same BaixaPagar instance is reused for every row. Every field is assigned on
                ' each pass, so no value carries over from the previous expense.
                If MovimentoDespesaCaixa.LocalizarCodigo(pEmpresa, lRegistro) Then
                    BaixaPagar.Empresa = MovimentoDespesaCaixa.Empresa
                    BaixaPagar.Registro = MovimentoDespesaCaixa.Registro
                    BaixaPagar.CodigoFornecedor = MovimentoDespesaCaixa.CodigoFornecedor
                    ' When the supplier cannot be found, the record is still written, with a
                    ' placeholder name.
                    If Fornecedor.LocalizarCodigo(pEmpresa, MovimentoDespesaCaixa.CodigoFornecedor) Then
                        BaixaPagar.NomeFornecedor = Fornecedor.Nome
                    Else
                        BaixaPagar.NomeFornecedor = "** NAO IDENTIFICADO **"
                    End If
                    ' The expense is recorded as issued, due and paid on its movement date, for
                    ' its full value, so it enters as an already settled bill.
                    BaixaPagar.DataEmissao = MovimentoDespesaCaixa.DataMovimento
                    BaixaPagar.DataVencimento = MovimentoDespesaCaixa.DataMovimento
                    BaixaPagar.Valor = MovimentoDespesaCaixa.Valor
                    BaixaPagar.NumeroDocumento = MovimentoDespesaCaixa.NumeroDocumento
                    BaixaPagar.LocalCobranca = 1
                    BaixaPagar.CodigoConta = MovimentoDespesaCaixa.CodigoConta
                    BaixaPagar.Complemento = MovimentoDespesaCaixa.Complemento
                    BaixaPagar.DataDigitacao = MovimentoDespesaCaixa.DataDigitacao
                    BaixaPagar.DataPagamento = MovimentoDespesaCaixa.DataMovimento
                    BaixaPagar.ValorPagamento = MovimentoDespesaCaixa.Valor
                    BaixaPagar.NumeroMovimentoCaixa = MovimentoDespesaCaixa.NumeroMovimentoCaixaCredito
                    BaixaPagar.NumeroMovimentoCaixaBaixa = 0
                    BaixaPagar.TipoBaixa = 2
                    ' A false result from Incluir is reported as a duplicate, so rerunning an
                    ' import over a period already posted produces one message per existing bill.
                    If BaixaPagar.Incluir Then
                    Else
                        lMensagem = "Não foi possível incluir o registro de Baixa_Pagar! Empresa=" & pEmpresa & " Registro=" & lRegistro
                        GravaAuditoria(1, Me.Name, 22, lMensagem)
                        MessageBox.Show(lMensagem, "Duplicidade de Registro!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    ' The key was just read from the same table, so a failed lookup means the row
                    ' changed or vanished between the two reads.
                    lMensagem = "Não foi possível localizar o registro de Despesa de Caixa! Empresa=" & pEmpresa & " Registro=" & lRegistro
                    GravaAuditoria(1, Me.Name, 22, lMensagem)
                    MessageBox.Show(lMensagem, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Catch
                ' Any exception on one expense, including a conversion or lookup failure, is
                ' reported with the company and key, and the loop moves on.
                lMensagem = "Erro não identificado ao incluir o registro de Baixa_Pagar. Empresa" & pEmpresa & " Registro=" & lRegistro
                GravaAuditoria(1, Me.Name, 22, lMensagem)
                MessageBox.Show(lMensagem, "Erro Inesperado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Imports one exported table for one company and period. It loads the XSD and XML files named
    ''' by MontaNomeArquivoXML and builds an INSERT header from the columns. It then rejects the
    ''' whole file if any row falls outside the period. If rows already exist for that period it
    ''' asks before deleting them, then inserts each row and updates the related stock or payables.
    ''' </summary>
    Private Function GravaDados(ByVal pNomeEmpresa As String, ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pDataInicial As String, ByVal pDataFinal As String, ByVal pNomeCampoData As String, ByVal pExisteCampoEmpresa As Boolean) As String
        Dim vDtTabela As System.Data.DataTable
        Dim vColuna As Integer
        Dim vLinha As Integer
        Dim vLetra As Integer

        Dim vDs As System.Data.DataSet
        Dim value As String
        Dim vExcluiRegistro As String
        Dim vSbSqlCabecalho As New StringBuilder
        Dim vSbSqlRegistro As New StringBuilder
        Dim vSbSqlSelect As New StringBuilder
        Dim vSbSqlComplemento As New StringBuilder
        Dim vSbSqlCompleto As New StringBuilder

        vSbSqlComplemento = New StringBuilder
        vSbSqlCompleto = New StringBuilder
        vDs = New DataSet()
        ' Sets lNomeArquivoXSD and lNomeArquivoXML. The date strings must produce the same file
        ' names that PreencheDatas parsed, or the files are not found.
        MontaNomeArquivoXML(pEmpresa, pNomeTabela, pDataInicial, pDataFinal)
        Try
            ' The schema is loaded before the data, so column types come from the XSD rather than
            ' being inferred from the XML text.
            vDs.ReadXmlSchema("C:" & Conectar.Diretorio & Me.lNomeArquivoXSD)
            vDs.ReadXml("C:" & Conectar.Diretorio & Me.lNomeArquivoXML)
        Catch
            Me.lMensagem = "Erro ao processar a tabela " & pNomeTabela & "." & Chr(10) & _
            "Empresa: " & pNomeEmpresa
            GravaAuditoria(1, Me.Name, 22, lMensagem)
            MessageBox.Show(Me.lMensagem, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            vDs.Dispose()
            Exit Function
        End Try
        ' Only the first table of the file is imported. An export with no rows skips every step
        ' below, including the delete and the stock updates.
        vDtTabela = vDs.Tables(0)
        If vDtTabela.Rows.Count > 0 Then
            vSbSqlCabecalho.Append("INSERT INTO ")
            vSbSqlCabecalho.Append(pNomeTabela)
            vSbSqlCabecalho.Append(" ( ")

            ' Column names with a space are wrapped in brackets. For example, "Data do Movimento"
            ' becomes "[Data do Movimento]", while "Registro" is kept as is. The VALUES list below
            ' must follow the same column order.
            For vColuna = 0 To vDtTabela.Columns.Count - 1
                If vColuna > 0 Then vSbSqlCabecalho.Append(", ")
                value = vDtTabela.Columns(vColuna).ColumnName
                For vLetra = 0 To value.Length - 1
                    If CStr(value.Chars(vLetra)) = " " Then value = "[" & vDtTabela.Columns(vColuna).ColumnName & "]"
                Next
                vSbSqlCabecalho.Append(value)
            Next
            vSbSqlCabecalho.Append(" ) VALUES ( ")
            ' The connection string comes from gConnectionString, not from the connection used by
            ' the CadastroDLL classes.
            conn = New OleDb.OleDbConnection(gConnectionString)
            conn.Open()
            If vDtTabela.Rows.Count > 0 Then
                ' vSbSqlSelect holds only the WHERE part, so the same filter serves both the COUNT
                ' here and the DELETE further down. The Empresa condition is added only when the
                ' table is flagged as having that column.
                vSbSqlComplemento.Append("SELECT COUNT(1) FROM ")
                vSbSqlComplemento.Append(pNomeTabela)
                If pExisteCampoEmpresa Then
                    vSbSqlSelect.Append(" WHERE Empresa = ")
                    vSbSqlSelect.Append(pEmpresa)
                    vSbSqlSelect.Append(" AND")
                Else
                    vSbSqlSelect.Append(" WHERE")
                End If
                vSbSqlSelect.Append(" [" & pNomeCampoData & "] >= ")
                vSbSqlSelect.Append(preparaData(CDate(pDataInicial)))
                vSbSqlSelect.Append(" AND [" & pNomeCampoData & "] <= ")
                vSbSqlSelect.Append(preparaData(CDate(pDataFinal)))
                vSbSqlComplemento.Append(vSbSqlSelect.ToString)

                ' Every row is checked before anything is written, so a single out-of-range row
                ' aborts the whole table with the database untouched. Only the date part is
                ' compared, so a row stamped late on the final day still passes.
                For vLinha = 0 To vDtTabela.Rows.Count - 1
                    If CDate(vDtTabela.Rows(vLinha)(pNomeCampoData)).Date < CDate(pDataInicial) Or CDate(vDtTabela.Rows(vLinha)(pNomeCampoData)).Date > CDate(pDataFinal) Then
                        lMensagem = "Na empresa de código: " & pEmpresa & Chr(13) & Chr(10)
                        lMensagem &= "A tabela " & pNomeTabela & " não será processada!" & Chr(13) & Chr(10)
                        Me.lMensagem = lMensagem & "Os dados deveriam estar entre: " & pDataInicial & " a " & pDataFinal & Chr(13) & Chr(10)
                        lMensagem &= "Mas tem registro na data: " & vDtTabela.Rows(vLinha)(pNomeCampoData) & Chr(13) & Chr(10)
                        GravaAuditoria(1, Me.Name, 22, lMensagem)
                        'este processo não esta sendo utlizando por mim, leigo em instanciamento de classes :)
                        If Empresa.LocalizarCodigo(CShort(pEmpresa)) Then
                        Else
                        End If
                        MessageBox.Show(lMensagem, "Dados fora do contexto!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        conn.Close()
                        conn.Dispose()
                        Exit Function
                    End If
                Next

                cmd = New OleDb.OleDbCommand(vSbSqlComplemento.ToString(), conn)
                ' vLinha is reused to hold the count of rows already stored for this company and
                ' period.
                vLinha = CInt(cmd.ExecuteScalar)
                If vLinha > 0 Then
                    Me.lMensagem = "A tabela " & pNomeTabela & Chr(10) & _
                        "Empresa: " & pNomeEmpresa & Chr(10) & _
                        "Referente: " & fMascaraData(CStr(pDataInicial)) & " a " & fMascaraData(CStr(pDataFinal)) & Chr(10) & _
                        "Existe(m) " & vLinha & " registro(s) existente no período informado." & Chr(10) & _
                        "Deseja excluílos?"
                    GravaAuditoria(1, Me.Name, 22, lMensagem)
                    ' Answering No closes the connection and skips the table entirely, so nothing
                    ' is inserted over existing data.
                    If MessageBox.Show(Me.lMensagem, "Exclusão de Registros!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                        ' Stock must be moved back before the DELETE, because CalculaEstoqueVenda
                        ' reads the rows that are about to be removed.
                        If pNomeTabela = "Movimento_Lubrificante" Then
                            CalculaEstoqueVenda(pEmpresa, CDate(pDataInicial), CDate(pDataFinal), True)
                        End If

                        vExcluiRegistro = "DELETE FROM " & pNomeTabela & vSbSqlSelect.ToString
                        cmd = New OleDb.OleDbCommand(vExcluiRegistro, conn)
                        ' A zero row count after a positive COUNT is reported, but the import
                        ' still goes on to the inserts.
                        If cmd.ExecuteNonQuery() = 0 Then
                            Me.lMensagem = "Erro ao excluir registro"
                            GravaAuditoria(1, Me.Name, 22, lMensagem)
                            MessageBox.Show(Me.lMensagem, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    Else
                        conn.Close()
                        conn.Dispose()
                        vDs.Dispose()
                        Exit Function
                    End If
                End If
            End If

            ' One INSERT per row, made of the shared header plus this row's values. vSbSqlRegistro
            ' is emptied first so values from the previous row do not remain.
            For vLinha = 0 To vDtTabela.Rows.Count - 1
                vSbSqlRegistro.Remove(0, vSbSqlRegistro.Length)
                For vColuna = 0 To vDtTabela.Columns.Count - 1
                    If vColuna > 0 Then vSbSqlRegistro.Append(", ")

                    ' Cash expenses get a new Registro from ProximoRegistro instead of the
                    ' exported one. Each row's INSERT runs before the next row asks for a number.
                    If pNomeTabela = "Movimento_Despesa_Caixa" Then
                        If vDtTabela.Columns(vColuna).ColumnName = "Registro" Then
                            'pego o próximo registro a ser utilizado no PC Matriz 
                            Dim lRegistro As Integer
                            Dim lNovoRegistro As Integer
                            lRegistro = CLng(PreparaDadosGenerico(vDtTabela.Rows(vLinha).Item(vColuna), vDtTabela.Columns(vColuna).DataType.ToString))
                            lNovoRegistro = MovimentoDespesaCaixa.ProximoRegistro(pEmpresa)
                            vSbSqlRegistro.Append(lNovoRegistro)

                            ' Builds the key used to find the matching pista cash entry: the
                            ' expense's Complemento, then " TM:" and its Tipo do Movimento, then "
                            ' P:" and its Periodo. The export must carry these columns together
                            ' with Data do Movimento and Numero da Ilha.
                            Dim lComplemento As String
                            lComplemento = CStr(vDtTabela.Rows(vLinha).Item("Complemento"))
                            lComplemento &= " TM:" & vDtTabela.Rows(vLinha).Item("Tipo do Movimento")
                            lComplemento &= " P:" & vDtTabela.Rows(vLinha).Item("Periodo")
                            If Me.MovimentoCaixaPista.LocalizarRegistroEspecial3(CShort(pEmpresa), CDate(vDtTabela.Rows(vLinha).Item("Data do Movimento")), CShort(vDtTabela.Rows(vLinha).Item("Periodo")), CShort(vDtTabela.Rows(vLinha).Item("Numero da Ilha")), lComplemento, 6) Then
                                ' Links the pista cash entry to the new expense number. A missing
                                ' entry or a failed change only shows a message; the expense row
                                ' is still inserted.
                                Me.MovimentoCaixaPista.DadosInterno = "DESPC|@|" & lNovoRegistro & "|@|"
                                If Me.MovimentoCaixaPista.Alterar(CShort(pEmpresa), Me.MovimentoCaixaPista.Data, Me.MovimentoCaixaPista.NumeroMovimento) Then
                                Else
                                    MessageBox.Show("Erro ao alterar caixa de pista" & Chr(13) & Chr(10) & "Na empresa: " & pNomeEmpresa & Chr(13) & Chr(10) & "Despesa de Caixa")
                                End If
                            Else
                                MessageBox.Show("Erro ao alterar caixa de pista" & Chr(13) & Chr(10) & "Na empresa: " & pNomeEmpresa & Chr(13) & Chr(10) & "Despesa de Caixa")
                            End If
                        Else
                            ' PreparaDadosGenerico formats each value for SQL according to its
                            ' .NET type name.
                            vSbSqlRegistro.Append(PreparaDadosGenerico(vDtTabela.Rows(vLinha)(vColuna), vDtTabela.Columns(vColuna).DataType.ToString))
                        End If
                    Else
                        vSbSqlRegistro.Append(PreparaDadosGenerico(vDtTabela.Rows(vLinha)(vColuna), vDtTabela.Columns(vColuna).DataType.ToString))
                    End If
                Next vColuna

                vSbSqlRegistro.Append(" )")

                ' vSbSqlCompleto is cleared and rebuilt for each row, and is included in the error
                ' message so the failing statement can be seen.
                vSbSqlCompleto.Remove(0, vSbSqlCompleto.Length)
                vSbSqlCompleto.Append(vSbSqlCabecalho.ToString)
                vSbSqlCompleto.Append(vSbSqlRegistro.ToString)

                ' A failed INSERT is audited and shown, and the next row is still tried, so a
                ' table can be partly imported.
                Try
                    cmd = New OleDb.OleDbCommand(vSbSqlCompleto.ToString, conn)
                    If cmd.ExecuteNonQuery() = 0 Then
                        Me.lMensagem = "Registro não foi incluído."
                        GravaAuditoria(1, Me.Name, 22, lMensagem)
                        MessageBox.Show(Me.lMensagem, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                Catch
                    lMensagem = Err.Description & Chr(10) & vSbSqlCompleto.ToString
                    GravaAuditoria(1, Me.Name, 22, lMensagem)
                    MessageBox.Show(lMensagem, "GravaDados: Erro ao incluir registro.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next vLinha

            ' Runs after every row is inserted. The stock update then reads the imported
            ' movements, and payables are created for the cash expenses just written.
            If pNomeTabela = "Movimento_Lubrificante" Then
                CalculaEstoqueVenda(pEmpresa, CDate(pDataInicial), CDate(pDataFinal), False)
            ElseIf pNomeTabela = "Movimento_Despesa_Caixa" Then
                GravaBaixaPagar(pEmpresa, CDate(pDataInicial), CDate(pDataFinal), False)
            End If

            ' cmd is never empty here, because the COUNT query always runs when the table has
            ' rows.
            cmd.Dispose()
            conn.Close()
            conn.Dispose()
        End If

        vDtTabela.Dispose()
        vDs.Dispose()
    End Function
    ''' <summary>
    ''' First half of the workflow. It clears old exports, checks the mailbox, then for each
    ''' unprocessed email with an attachment saves and unpacks it and refreshes the grid. The
    ''' mailbox time and the unpacking time are shown separately.
    ''' </summary>
    Private Sub LoopRecebeEmail()
        'apago movimentos antigos
        DeletaArquivosXmlDoHD()
        Dim lCont As Short
        Dim lNumeroEmail As String
        Dim lSQL As String

        Try
            ' A mailbox failure is only reported. Emails stored by earlier runs are still listed
            ' and unpacked below.
            If RecebeEmail.VerificaEmailNovo(True, False) Then
                Me.lMensagem = "Email(s) novo(s) recebido(s) com sucesso!"
                GravaAuditoria(1, Me.Name, 22, lMensagem)
                MessageBox.Show(Me.lMensagem, "Recebimento de Email", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Me.lMensagem = "Não tem email novo a receber!"
                GravaAuditoria(1, Me.Name, 22, lMensagem)
                MessageBox.Show(Me.lMensagem, "Recebimento de Email", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Erro ao acessar caixa de email.", "Recebimento de Email", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' lTempoI was set by btnRecebeEmail_Click just before this method, so this figure covers
        ' deleting files and checking the mailbox.
        lTempoF = Now
        lDiferenca = lTempoF.Subtract(lTempoI)
        txtTempoEmail.Text = lDiferenca.TotalSeconds.ToString("0.000000")

        lDtEmail = New DataTable
        lTempoI = Now
        ' The join gives one row per attachment, so an email with several files appears several
        ' times. Only emails not yet marked processed are listed.
        lSQL = "SELECT EmailRecebido.Identificador, ArquivoTemporario.[Nome do Arquivo]"
        lSQL &= " FROM EmailRecebido, ArquivoTemporario"
        lSQL &= " WHERE EmailRecebido.[Email Processado] = " & preparaBooleano(False)
        lSQL &= " AND ArquivoTemporario.Identificador = EmailRecebido.Identificador"

        lDtEmail = EmailRecebido.MontaDS(lSQL).Tables(0)
        If lDtEmail.Rows.Count() > 0 Then
            For lCont = 0 To lDtEmail.Rows.Count() - 1
                lNumeroEmail = Trim(lDtEmail.Rows(lCont).Item("Identificador"))
                'altera o diretório onde o arquivo será gavado
                lNomeArquivoCompactado = Trim(lDtEmail.Rows(lCont).Item("Nome do Arquivo")).Replace("c:", "C:\Bradeza.Net")
                ' After each successful save the grid is rebuilt from the whole folder, so it
                ' lists every export unpacked so far, not just this email's.
                If RecebeEmail.GravaArquivoEmAnexo(lNumeroEmail, lNomeArquivoCompactado) Then
                    DescompactaArquivosNoHD(lNomeArquivoCompactado)
                    Me.btnProcessaEmail.Enabled = True
                    AtualizaGridInclusao()
                    btnProcessaEmail.Focus()
                Else
                    Me.lMensagem = "Não foi possível gravar no disco o arquivo em Anexo!"
                    GravaAuditoria(1, Me.Name, 22, lMensagem)
                    MessageBox.Show(Me.lMensagem, "Erro ao Gravar Anexo!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Next lCont
        Else
            Me.lMensagem = "Não existe email a ser processado!"
            GravaAuditoria(1, Me.Name, 22, lMensagem)
            MessageBox.Show(Me.lMensagem, "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        lTempoF = Now
        lDiferenca = lTempoF.Subtract(lTempoI)
        Me.txtTempoDescompactar.Text = lDiferenca.TotalSeconds.ToString("0.000000")
    End Sub
    ''' <summary>
    ''' Second half of the workflow, run on the emails listed by the last receive. It saves and
    ''' unpacks each attachment again, imports the checked grid rows once, then marks every listed
    ''' email as processed, whatever the result of the individual tables.
    ''' </summary>
    Private Sub LoopProcessaEmail()
        Dim lCont As Short
        Dim lNumeroEmail As String
        ' lDtEmail is set by LoopRecebeEmail, which also enables btnProcessaEmail. An empty table
        ' shows a notice and nothing is imported or marked.
        If lDtEmail.Rows.Count > 0 Then
            For lCont = 0 To lDtEmail.Rows.Count - 1
                lNumeroEmail = Trim(lDtEmail.Rows(lCont).Item("Identificador"))
                'altera o diretório onde o arquivo será gavado
                lNomeArquivoCompactado = Trim(lDtEmail.Rows(lCont).Item("Nome do Arquivo")).Replace("c:", "C:\Bradeza.Net")
                ' The attachments are written and unpacked again, so the XML files are present on
                ' disk when ProcessamentoRecebe reads them.
                If RecebeEmail.GravaArquivoEmAnexo(lNumeroEmail, lNomeArquivoCompactado) Then
                    DescompactaArquivosNoHD(lNomeArquivoCompactado)
                End If
            Next
            ' Called once for all emails. The grid rows, not the emails, decide which tables are
            ' imported.
            ProcessamentoRecebe()
            For lCont = 0 To lDtEmail.Rows.Count - 1
                lNumeroEmail = Trim(lDtEmail.Rows(lCont).Item("Identificador"))
                'aqui ja sei que o arquivo foi gravado
                lNomeArquivoCompactado = Trim(lDtEmail.Rows(lCont).Item("Nome do Arquivo")).Replace("c:", "C:\Bradeza.Net")

                ' Marking runs after the import, so an email stays unprocessed if it cannot be
                ' found or changed, and it is listed again on the next receive.
                If EmailRecebido.LocalizarCodigo(lNumeroEmail) Then
                    EmailRecebido.EmailProcessado = True
                    If Not EmailRecebido.Alterar(lNumeroEmail) Then
                        Me.lMensagem = "Não foi possível alterar o email recebido para: Já Processado!"
                        GravaAuditoria(1, Me.Name, 22, lMensagem)
                        MessageBox.Show(Me.lMensagem, "Erro ao Alterar Email Recebido!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    Me.lMensagem = "Não foi possível localizar o email recebido para altera-lo!"
                    GravaAuditoria(1, Me.Name, 22, lMensagem)
                    MessageBox.Show(Me.lMensagem, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Next
        Else
            Me.lMensagem = "Não existe email a ser processado!"
            GravaAuditoria(1, Me.Name, 22, lMensagem)
            MessageBox.Show(Me.lMensagem, "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Builds the export file name as table, "_", two-digit company, "_", start date, "_a_", end
    ''' date, then ".XSD", with every "/" replaced by "_". A date written as dd/MM/yyyy becomes
    ''' dd_MM_yyyy, the layout PreencheDatas parses back.
    ''' </summary>
    Private Function MontaNomeArquivoXML(ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pDataInicial As String, ByVal pDataFinal As String) As String
        Dim lTemp As New StringBuilder("")
        lTemp.Append(pNomeTabela)
        lTemp.Append("_")
        ' Format "00" pads a one-digit company to two digits. PreencheDatas reads exactly two
        ' characters for the company.
        lTemp.Append(Format(pEmpresa, "00").ToString)
        lTemp.Append("_")
        lTemp.Append(pDataInicial)
        lTemp.Append("_a_")
        lTemp.Append(pDataFinal)
        lTemp.Append(".XSD")
        lTemp.Replace("/", "_")
        Me.lNomeArquivoXSD = lTemp.ToString
        ' Replace acts on the whole name, turning the XSD name into the XML one. Both names are
        ' stored in fields, and the XML name is returned.
        lTemp.Replace("XSD", "XML")
        Me.lNomeArquivoXML = lTemp.ToString
        Return lTemp.ToString
    End Function
    ''' <summary>
    ''' Builds a SELECT of every column of a table for one company, filtered on a column named Data
    ''' between the two dates given as text.
    ''' </summary>
    Private Function MontaSbSQL(ByVal pEmpresa As Integer, ByVal pNomeTabela As String, ByVal pDataInicial As String, ByVal pDataFinal As String) As String
        Dim lTemp As New System.Text.StringBuilder("")
        lTemp.Append("SELECT * FROM ")
        lTemp.Append(pNomeTabela)
        lTemp.Append(" WHERE Empresa = ")
        lTemp.Append(pEmpresa)
        lTemp.Append(" AND Data >= ")
        lTemp.Append(preparaData(CDate(pDataInicial)))
        lTemp.Append(" AND Data <= ")
        lTemp.Append(preparaData(CDate(pDataFinal)))
        Return lTemp.ToString
    End Function
    ''' <summary>
    ''' Fills lNomeArquivo from index 0 with the bare names of the XML files in the working folder.
    ''' The array is cleared first so names from an earlier scan cannot linger after the new list.
    ''' </summary>
    Private Sub PegaNomeDosArquivosXmlNoHD()
        Dim lListaArquivos() As String
        Dim i As Integer
        Dim j As Integer = -1

        Array.Clear(lNomeArquivo, 0, lNomeArquivo.Length)
        ' On Windows the pattern match ignores case, but PreencheDatas later keeps only names
        ' ending in upper-case "XML".
        lListaArquivos = Directory.GetFiles("C:" & Conectar.Diretorio, "*.XML")
        For i = 0 To lListaArquivos.Length - 1
            j += 1
            ' Mono lists the folder's files as <folder>/<name>: the name alone is kept.
            lNomeArquivo(j) = Path.GetFileName(lListaArquivos(i).Replace("C:" & Conectar.Diretorio, ""))
        Next
    End Sub
    ''' <summary>
    ''' Imports each checked grid row through GravaDados and writes one audit entry per row. It then
    ''' deletes the XML and XSD files from the folder and shows the completion message whether or
    ''' not individual tables succeeded.
    ''' </summary>
    Private Sub ProcessamentoRecebe()
        Dim lCont As Short
        For lCont = 0 To lQtdGrid - 1 '0 pq é a primeira coluna (NÃO o Controle e sim a coluna do DataGrid)
            ' Column 0 holds the Processa flag. Unchecked or null rows are skipped.
            If dtgDados.Item(lCont, 0) = True Then
                ' Arguments are read by column index: 1 company name, 8 company code through Val,
                ' 5 table, 3 and 4 dates, 7 date field, 6 company flag.
                GravaDados(dtgDados.Item(lCont, 1), Val(dtgDados.Item(lCont, 8)), dtgDados.Item(lCont, 5), dtgDados.Item(lCont, 3), dtgDados.Item(lCont, 4), dtgDados.Item(lCont, 7), CBool(dtgDados.Item(lCont, 6)))
                Me.lMensagem = "Processado:" & dtgDados.Item(lCont, 1) & "-" & dtgDados.Item(lCont, 2) & "-" & fMascaraData(CStr(dtgDados.Item(lCont, 3))) & " a " & fMascaraData(CStr(dtgDados.Item(lCont, 4)))
                GravaAuditoria(1, "RecebeDadosEmail", 26, lMensagem)
            End If
        Next

        Me.lMensagem = "Processamento foi concluído em sua plenitude!"
        GravaAuditoria(1, Me.Name, 22, lMensagem)
        'apago os arquivos ja processados
        DeletaArquivosXmlDoHD()

        MessageBox.Show(Me.lMensagem, "Processamento concluído!", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Checks the two typed dates, then the grid. It returns False at the first problem, after
    ''' showing a message and moving focus to the offending box.
    ''' </summary>
    Private Function ValidaDatas() As Boolean
        Dim vRetorno As Boolean = False
        If Not IsDate(txtDataInicial.Text) Then
            MessageBox.Show("Informe uma data inicial válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataInicial.Focus()
            Exit Function
        End If
        If Not IsDate(txtDataFinal.Text) Then
            MessageBox.Show("Informe uma data final válida!", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        ' Equal dates are accepted, so a one-day period is valid.
        If CDate(txtDataInicial.Text) > CDate(txtDataFinal.Text) Then
            MessageBox.Show("A data final deve ser maior ou igual a " & txtDataInicial.Text & ".", "Data Inválida!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataFinal.Focus()
            Exit Function
        End If

        ' The grid check runs only after both typed dates are known to be valid, because it
        ' converts them with CDate.
        If ValidaDatasGrid() Then
            vRetorno = True
        End If

        Return vRetorno
    End Function
    ''' <summary>
    ''' Checks that every checked grid row's period fits inside the typed period. It stops at the
    ''' first row that does not fit and returns False; with no checked rows it returns True.
    ''' </summary>
    Private Function ValidaDatasGrid() As Boolean
        Dim lCont As Short
        Dim lDtInicial As Date
        Dim lDtFinal As Date
        Dim lRetorno As Boolean = True
        Dim lMsg As String

        For lCont = 0 To lQtdGrid - 1
            If dtgDados.Item(lCont, 0) = True Then
                lDtInicial = CDate(dtgDados.Item(lCont, 3))
                lDtFinal = CDate(dtgDados.Item(lCont, 4))
                ' Measurement exports are compared one day earlier. For example, a file starting
                ' on the day after the typed start passes, because its start is moved back to the
                ' typed start.
                If dtgDados.Item(lCont, 5) = "MedicaoCombustivel" Then
                    lDtInicial = lDtInicial.AddDays(-1)
                    lDtFinal = lDtFinal.AddDays(-1)
                End If
                ' The message shows the row's date as stored, not the shifted one.
                If lDtInicial < CDate(txtDataInicial.Text) Then
                    lRetorno = False
                    lMsg = "Empresa: " & dtgDados.Item(lCont, 1) & Chr(13) & Chr(10)
                    lMsg &= "Tabela: " & dtgDados.Item(lCont, 5) & Chr(13) & Chr(10)
                    lMsg &= "A Data Inicial: " & fMascaraData(CStr(dtgDados.Item(lCont, 3))) & " está menor que " & txtDataInicial.Text & Chr(13) & Chr(10)
                    MessageBox.Show(lMsg, "Data Fora do Período Informado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit For
                End If
                If lDtFinal > CDate(txtDataFinal.Text) Then
                    lRetorno = False
                    lMsg = "Empresa: " & dtgDados.Item(lCont, 1) & Chr(13) & Chr(10)
                    lMsg &= "Tabela: " & dtgDados.Item(lCont, 5) & Chr(13) & Chr(10)
                    lMsg &= "A Data Final: " & fMascaraData(CStr(dtgDados.Item(lCont, 4))) & " está maior que " & txtDataFinal.Text & Chr(13) & Chr(10)
                    MessageBox.Show(lMsg, "Data Fora do Período Informado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit For
                End If
            End If
        Next

        Return lRetorno
    End Function
#End Region

    ''' <summary>
    ''' Turns each XML file name in the folder into a grid row. It reads the company and both dates
    ''' from the fixed-length tail of the name and the table from the part before it, then maps
    ''' known tables to a display name and the name of their date column.
    ''' </summary>
    Private Sub PreencheDatas()
        Dim lNext As Short = 0
        Dim lDataInicial As String
        Dim lDataFinal As String
        Dim lEmpresa As Integer
        Dim lTabelaName As String
        Dim lncompleto As String
        Dim lBExisteCampoEmpresa As Boolean
        Dim lNomeCampoData As String

        'atualiza a variável lNomeArquivo com todos os arquivos na pasta de lfd
        PegaNomeDosArquivosXmlNoHD()

        ' Stops at the first empty slot, which PegaNomeDosArquivosXmlNoHD guarantees follows the
        ' last name.
        While lNomeArquivo(lNext) <> Nothing
            ' Only names ending in upper-case "XML" are parsed. Other files in the array are
            ' skipped without a message.
            If Mid(lNomeArquivo(lNext), lNomeArquivo(lNext).Length - 2, 3) = "XML" Then
                Dim lNomeArquivoteste As String
                Dim ltabelaInicial As Integer
                lNomeArquivoteste = lNomeArquivo(lNext).Replace(".XML", "")
                ' The tail "_EE_dd_MM_yyyy_a_dd_MM_yyyy" is 27 characters, so subtracting it from
                ' the length gives the length of the table name. For example, "Mapa_Resumo_03_..."
                ' has 38 characters, and 38 minus 27 is 11, the length of "Mapa_Resumo".
                ' Underscores inside the table name do not matter, because parsing works from the
                ' end.
                ltabelaInicial = lNomeArquivoteste.Length - 27
                ' With n as the table-name length, the start day, month and year are at n+5, n+8
                ' and n+11, and the end ones at n+18, n+21 and n+24. They are reassembled as
                ' dd/MM/yyyy for CDate.
                lDataInicial = Mid(lNomeArquivoteste, ltabelaInicial + 5, 2) & "/" & Mid(lNomeArquivoteste, ltabelaInicial + 8, 2) & "/" & Mid(lNomeArquivoteste, ltabelaInicial + 11, 4)
                lDataFinal = Mid(lNomeArquivoteste, ltabelaInicial + 18, 2) & "/" & Mid(lNomeArquivoteste, ltabelaInicial + 21, 2) & "/" & Mid(lNomeArquivoteste, ltabelaInicial + 24, 4)
                ' The company is read from the two characters at n+2. Val yields 0 for non-digits,
                ' and the row then shows the missing-company placeholder.
                lEmpresa = CInt(Val(Mid(lNomeArquivoteste, ltabelaInicial + 2, 2)))
                'pego o nome da tabela
                lTabelaName = Mid(lNomeArquivoteste, 1, ltabelaInicial)

                ' Every table parsed here is flagged as having an Empresa column. Most use "Data"
                ' as their date column, and the branches below override the display name and, for
                ' some tables, the date column.
                lBExisteCampoEmpresa = True
                lNomeCampoData = "Data"

                lncompleto = ""
                If lTabelaName = "AberturaCaixa" Then
                    lncompleto = "Abertura de Caixa"
                    lNomeCampoData = "Data da Abertura"
                ElseIf lTabelaName = "AcertoVendaECF" Then
                    lncompleto = "Acerto de Vendas do ECF"
                ElseIf lTabelaName = "Movimento_Afericao" Then
                    lncompleto = "Aferição de Combustível"
                ElseIf lTabelaName = "Movimento_Afericao_LMC" Then
                    lncompleto = "Aferição de Combustível do LMC"
                ElseIf lTabelaName = "MovimentoCaixaPista" Then
                    lncompleto = "Caixa de Pista"
                ElseIf lTabelaName = "Movimento_Cartao_Credito" Then
                    lncompleto = "Cartão de Crédito"
                    lNomeCampoData = "Data de Emissao"
                ElseIf lTabelaName = "Movimento_Cheque" Then
                    lncompleto = "Cheque Pré-Datado"
                    lNomeCampoData = "Data de Emissao"
                ElseIf lTabelaName = "Movimento_Cupom_Fiscal" Then
                    lncompleto = "Cupom Fiscal"
                ElseIf lTabelaName = "Movimento_Despesa_Caixa" Then
                    lncompleto = "Despesa de Caixa"
                    lNomeCampoData = "Data do Movimento"
                ElseIf lTabelaName = "Movimento_Nota_Abastecimento" Then
                    lncompleto = "Nota de Abastecimento"
                    lNomeCampoData = "Data do Abastecimento"
                ElseIf lTabelaName = "Entrada_Combustivel" Then
                    lncompleto = "Entrada de Combustível"
                ElseIf lTabelaName = "Entrada_Combustivel_lmc" Then
                    lncompleto = "Entrada de Combustível do LMC"
                ElseIf lTabelaName = "Movimento_Falta_Caixa" Then
                    lncompleto = "Falta de Caixa"
                ElseIf lTabelaName = "Movimento_Cupom_Fiscal_Item" Then
                    lncompleto = "Ítens de Cupom Fiscal"
                ElseIf lTabelaName = "Mapa_Resumo" Then
                    lncompleto = "Mapa Resumo"
                ElseIf lTabelaName = "MedicaoCombustivel" Then
                    lncompleto = "Medição de Combustível"
                ElseIf lTabelaName = "MedicaoCombustivelLMC" Then
                    lncompleto = "Medição de Combustível do LMC"
                ElseIf lTabelaName = "EntradaProdutoCabecalho" Then
                    lncompleto = "Nota Fiscal de Entrada (Cab.)"
                    lNomeCampoData = "Data da Entrada"
                ElseIf lTabelaName = "Entrada_Produto" Then
                    lncompleto = "Nota Fiscal de Entrada (Ítem)"
                    lNomeCampoData = "Data da Entrada"
                ElseIf lTabelaName = "MovimentoNotaFiscalSaidaCabecalho" Then
                    lncompleto = "Nota Fiscal de Saída (Cab.)"
                ElseIf lTabelaName = "MovimentoNotaFiscalSaidaItem" Then
                    lncompleto = "Nota Fiscal de Saída (Ítem)"
                ElseIf lTabelaName = "MovimentoNFe" Then
                    lncompleto = "NFe (Situacao)"
                ElseIf lTabelaName = "MovimentoNFeCupom" Then
                    lncompleto = "NFe (Cupom)"
                    lNomeCampoData = "Data da NF"
                ElseIf lTabelaName = "MovimentoNFeSaidaCancelada" Then
                    lncompleto = "NFe (Cancelada)"
                    lNomeCampoData = "Data do Cancelamento"
                ElseIf lTabelaName = "MovimentoNFeSaidaInutilizada" Then
                    lncompleto = "NFe (Inutilizada)"
                    lNomeCampoData = "Data da Inutilizacao"
                ElseIf lTabelaName = "MovimentoNFeXml" Then
                    lncompleto = "NFe (XML)"
                ElseIf lTabelaName = "Movimento_Bomba" Then
                    lncompleto = "Venda de Combustível do Escritório"
                ElseIf lTabelaName = "Movimento_Bomba_Cupom" Then
                    lncompleto = "Venda de Combustível do LMC"
                ElseIf lTabelaName = "Movimento_Bomba_Mec" Then
                    lncompleto = "Venda de Combustível (Mecânico)"
                ElseIf lTabelaName = "Movimento_Bomba_LMC" Then
                    lncompleto = "Venda de Combustível da Pista"
                ElseIf lTabelaName = "Movimento_Lubrificante" Then
                    lncompleto = "Venda de Produtos"
                End If

                Dim lstrNomeEmpresa As String
                ' The lookup only supplies the display name. The row is added even when the
                ' company is not found.
                If Empresa.LocalizarCodigo(CShort(lEmpresa)) Then
                    lstrNomeEmpresa = Empresa.Nome
                Else
                    lstrNomeEmpresa = "** Empresa Inexistente **"
                End If

                ' An unknown table gets no row and a message naming it, so its file is never
                ' imported.
                If lncompleto > "" Then
                    AdicionaLinhaDeDadosGrid(True, lstrNomeEmpresa, lncompleto, CDate(lDataInicial), CDate(lDataFinal), lTabelaName, lBExisteCampoEmpresa, lNomeCampoData, CShort(lEmpresa))
                Else
                    MessageBox.Show("Nome da tabela:" & lTabelaName, "Tabela de dados não identificada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
            lNext += 1
        End While
    End Sub

#Region "Eventos de formulário"
    Private Sub btnDescmarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescmarcaTudo.Click
        MarcaDesmarcaGrid(False)
    End Sub
    Private Sub btnMarcaTudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarcaTudo.Click
        MarcaDesmarcaGrid(True)
    End Sub
    ''' <summary>
    ''' Runs only when the dates validate. Both buttons are then disabled and nothing in this class
    ''' enables them again, so the import runs once per receive.
    ''' </summary>
    Private Sub btnProcessaEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcessaEmail.Click
        If ValidaDatas() Then
            Me.btnRecebeEmail.Enabled = False
            Me.btnProcessaEmail.Enabled = False
            GravaAuditoria(1, Me.Name, 10, "Pedido para Processar e-mail.")
            ' The elapsed time covers saving, unpacking and the whole database import.
            lTempoI = Now
            LoopProcessaEmail()
            lTempoF = Now
            lDiferenca = lTempoF.Subtract(lTempoI)
            Me.txtTempoBanco.Text = lDiferenca.TotalSeconds.ToString("0.000000")
            Me.btnSair.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The grid is first built from whatever files are already on disk. LoopRecebeEmail then
    ''' deletes those files and rebuilds the grid from the new downloads.
    ''' </summary>
    Private Sub btnRecebeEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecebeEmail.Click
        Me.btnRecebeEmail.Enabled = False
        AtualizaGridInclusao()
        GravaAuditoria(1, Me.Name, 10, "Pedido para Receber e-mail.")

        ' Sets the start time that LoopRecebeEmail uses for its first elapsed figure.
        lTempoI = Now
        LoopRecebeEmail()

        Me.btnRecebeEmail.Enabled = True
    End Sub
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Removes the mask while the box has focus and selects its first four characters, so typing
    ''' replaces them.
    ''' </summary>
    Private Sub txtDataInicial_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Enter
        Me.txtDataInicial.Text = fDesmascaraData(Me.txtDataInicial.Text)
        Me.txtDataInicial.SelectionStart = 0
        Me.txtDataInicial.SelectionLength = 4
    End Sub
    Private Sub txtDataInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataInicial.KeyPress
        ' Enter is zeroed here so it moves focus to the final date instead of reaching the box.
        ' Any KeyAscii still 0 after ValidaInteiro is swallowed.
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txtDataFinal.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The mask is applied again when focus leaves. ValidaDatas later reads this masked text.
    ''' </summary>
    Private Sub txtDataInicial_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataInicial.Leave
        txtDataInicial.Text = fMascaraData(txtDataInicial.Text)
    End Sub
    Private Sub txtDataFinal_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Enter
        Me.txtDataFinal.Text = fDesmascaraData(Me.txtDataFinal.Text)
        Me.txtDataFinal.SelectionStart = 0
        Me.txtDataFinal.SelectionLength = 4
    End Sub
    ''' <summary>
    ''' Same handling as the initial date box, except that Enter moves focus to the process button.
    ''' </summary>
    Private Sub txtDataFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataFinal.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.btnProcessaEmail.Focus()
        End If
        ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtDataFinal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataFinal.Leave
        txtDataFinal.Text = fMascaraData(txtDataFinal.Text)
    End Sub
#End Region

    ''' <summary>
    ''' Receives the form's KeyDown, attached in the constructor, and passes it to TeclaFuncao along
    ''' with btnSair.
    ''' </summary>
    Private Sub RecebeDadosEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        TeclaFuncao(e, Nothing, btnSair)
    End Sub
End Class
