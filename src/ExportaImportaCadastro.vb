Option Explicit On 

Imports System.IO
Imports Management
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Form that copies a fixed set of tables between the database and XML files on a chosen drive. In
''' export mode it writes one .XML data file and one .XSD schema file per table to the drive root.
''' In import mode it reads those file pairs back and inserts their rows as literal SQL. The user
''' picks the drive and the mode, and the OK button runs the loop over the tables.
''' </summary>
Public Class ExportaImportaCadastro

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Per-table working state shared by the helper methods. ExportaImporta sets lNomeTabela first,
    ''' and then PreparaCampos, PreparaCondicao and PreparaSql fill lCampos, lCondicao and lSQL from
    ''' it, so these values are only valid for the table currently being processed.
    ''' </summary>
    Dim lSQL, lCampos, lCondicao, lNomeTabela As String
    ''' <summary>
    ''' Catalogue of table names read from the column "Nome". LoopTabelas fills it, and
    ''' ExportaImporta indexes into it by row number.
    ''' </summary>
    Dim dtTabela As New DataTable
    ''' <summary>
    ''' Connection and command used only by ImportaDados, which opens the connection for one table
    ''' and closes it after that table's inserts.
    ''' </summary>
    Dim conn As OleDb.OleDbConnection
    Dim cmd As OleDb.OleDbCommand

    ''' <summary>
    ''' Writes the closing audit record through Finaliza, pairing with the record written on Load.
    ''' </summary>
    Private Sub ExportaImportaCadastro_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' Centres the form, writes the opening audit record and fills the drive list. It then
    ''' preselects the mode from the INI file before the user can press OK.
    ''' </summary>
    Private Sub ExportaImportaCadastro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lRetorno, lChave, lSecao As String

        CentraForm(Me)
        GravaAuditoria(1, Me.Name, 1, "")

        PreencheDrive()

        lSecao = "CUPOM FISCAL"
        lChave = "ECF Instalada"
        lRetorno = ReadINI(lSecao, lChave, gSgpIni)
        ' Only the exact value "SIM" selects import, so an empty or missing key falls back to
        ' export.
        If lRetorno = "SIM" Then
            rbtImporta.Checked = True
        Else
            rbtExporta.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Builds the WHERE clause that limits which rows count as "this table's records". ExportaDados
    ''' uses it for the SELECT, and ImportaDados reuses it for the COUNT and the DELETE. Each name
    ''' here matches one that LoopTabelas passes on, and each filters on a key column being greater
    ''' than zero, e.g. Bomba gives " WHERE Codigo &gt; 0".
    ''' </summary>
    Private Sub PreparaCondicao()

        ' Reset on every call so that the condition from the previous table is not appended to.
        lCondicao = " WHERE "

        If lNomeTabela = "AcertoVendaECF" Then
            lCondicao += "Empresa > 0"
        ElseIf lNomeTabela = "Bomba" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "Cartao_Credito" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "Cliente" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "Combustivel" Then
            lCondicao += "Empresa > 0"
        ElseIf lNomeTabela = "Conversao_Medicao_Combustivel" Then
            lCondicao += "Empresa > 0"
        ElseIf lNomeTabela = "Credito" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "Estoque" Then
            lCondicao += "Empresa > 0"
        ElseIf lNomeTabela = "EstoquePadrao" Then
            lCondicao += "Empresa > 0"
        ElseIf lNomeTabela = "Fornecedor" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "Funcionario" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "Grupo" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "Integracao_Caixa" Then
            lCondicao += "Empresa > 0"
        ElseIf lNomeTabela = "LancamentoPadrao" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "Movimento_Desconto_Personalizado" Then
            ' Brackets are needed because this column name contains spaces.
            lCondicao += "[Codigo do Cliente] > 0"
        ElseIf lNomeTabela = "Plano_Conta" Then
            lCondicao += "Empresa > 0"
        ElseIf lNomeTabela = "Produto" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "SubEstoque" Then
            lCondicao += "Empresa > 0"
        ElseIf lNomeTabela = "Sub_Grupo" Then
            lCondicao += "Codigo > 0"
        ElseIf lNomeTabela = "TaxaAdmCartaoCredito" Then
            lCondicao += "Codigo > 0"

        End If

    End Sub

    ''' <summary>
    ''' Assembles the export SELECT for lNomeTabela. PreparaCampos must run first because it
    ''' supplies lCampos. For a table Bomba with columns Codigo and Nome, the result is "SELECT
    ''' [Codigo], [Nome] FROM Bomba WHERE Codigo &gt; 0".
    ''' </summary>
    Private Sub PreparaSql()
        Try

            PreparaCampos()

            PreparaCondicao()

            lSQL = lCampos
            lSQL &= " FROM " & lNomeTabela
            lSQL &= lCondicao

        Catch
            ' Errors from building the query are shown to the user and not rethrown, so the caller
            ' carries on with whatever lSQL holds.
            MessageBox.Show(ErrorToString(), "Erro: PreparaSql.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure neither target file exists before export. The path is the first two characters of
    ''' the drive entry plus the table name, e.g. "E: - Disco Removível" and Produto give
    ''' "E:\Produto.XML". Each existing file is offered for deletion, with No as the default button.
    ''' The function returns True only when both files are gone afterwards; otherwise it explains
    ''' that export cannot continue.
    ''' </summary>
    Private Function DeletaArquivosXml() As Boolean
        Dim oXMLFile As New FileInfo(Mid(cboUnidade.Text, 1, 2) & "\" & lNomeTabela & ".XML")
        Dim oXSDFile As New FileInfo(Mid(cboUnidade.Text, 1, 2) & "\" & lNomeTabela & ".XSD")

        DeletaArquivosXml = False

        If oXMLFile.Exists Then
            If MessageBox.Show("O arquivo " & oXMLFile.FullName & " existe!" & ControlChars.Lf & "Deseja excluir o arquivo existente?", "Exclusão de Arquivo!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                oXMLFile.Delete()
            End If
        End If
        If oXSDFile.Exists Then
            If MessageBox.Show("O arquivo " & oXSDFile.FullName & " existe!" & ControlChars.Lf & "Deseja excluir o arquivo existente?", "Exclusão de Arquivo!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                oXSDFile.Delete()
            End If
        End If
        ' FileInfo caches its Exists state. Without the refresh, the check below would still
        ' report the files as they were before Delete.
        oXMLFile.Refresh()
        oXSDFile.Refresh()
        If Not oXMLFile.Exists And Not oXSDFile.Exists Then
            DeletaArquivosXml = True
        Else
            MessageBox.Show("Não é possível continuar a exportação de dados!" & ControlChars.Lf & "O Arquivo deve ser deletado.", "Arquivo Existente!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Function

    ''' <summary>
    ''' Runs one table end to end. It takes the name from row pLinha of dtTabela, builds the SQL,
    ''' and then exports or imports. Export goes ahead only after DeletaArquivosXml has cleared the
    ''' target files. Import builds its own statements and does not use lSQL.
    ''' </summary>
    Private Sub ExportaImporta(ByVal pLinha As Short)

        lNomeTabela = dtTabela.Rows(pLinha)("Nome")

        PreparaSql()
        If rbtExporta.Checked Then
            If DeletaArquivosXml() Then
                ' Failures are already reported inside ExportaDados, so the result is not acted on
                ' here.
                If ExportaDados() Then
                    'Do nothing
                End If
            End If
        ElseIf rbtImporta.Checked Then
            ImportaDados()

        End If

    End Sub

    ''' <summary>
    ''' Audit call with code 11, paired with the code 1 call made on Load.
    ''' </summary>
    Private Sub Finaliza()
        GravaAuditoria(1, Me.Name, 11, "")
    End Sub

    ''' <summary>
    ''' Runs lSQL through Conectar.MontaDS and saves the resulting DataSet as data (.XML) and schema
    ''' (.XSD). The schema file lets ImportaDados restore the column types. Returns True only if
    ''' both files were written without an exception.
    ''' </summary>
    Private Function ExportaDados() As Boolean
        Dim dsDados As New DataSet
        Dim xmlFileName As String = Mid(cboUnidade.Text, 1, 2) & "\" & lNomeTabela & ".XML"
        Dim xsdFileName As String = Mid(cboUnidade.Text, 1, 2) & "\" & lNomeTabela & ".XSD"

        Try
            ExportaDados = False

            dsDados = Conectar.MontaDS(lSQL, lNomeTabela)

            'salva os dados no documento XML
            dsDados.WriteXml(xmlFileName)
            'salva o esquema de XML
            dsDados.WriteXmlSchema(xsdFileName)

            dsDados.Dispose()
            ExportaDados = True
        Catch
            MessageBox.Show(ErrorToString(), "Erro: GeraArquivoXML.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Imports one table from its XML/XSD pair. It builds the INSERT column list from the file's
    ''' columns and counts the existing rows that match PreparaCondicao. It optionally deletes those
    ''' rows, then inserts each file row as one literal INSERT statement.
    ''' </summary>
    Private Sub ImportaDados()
        Dim dtDados As DataTable
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim strCamposInsert As New Text.StringBuilder
        Dim strCamposValues As New Text.StringBuilder
        Dim strSqlExistente As New Text.StringBuilder
        Dim strSqlDelete As New Text.StringBuilder
        Dim strSql As New Text.StringBuilder
        Dim dsDados As New DataSet
        Dim strTemp As String

        Try
            ' The schema is read before the data so that columns carry their real DataTypes.
            ' PreparaDados chooses the literal format from those type names.
            dsDados.ReadXmlSchema(Mid(cboUnidade.Text, 1, 2) & "\" & lNomeTabela & ".XSD")
            dsDados.ReadXml(Mid(cboUnidade.Text, 1, 2) & "\" & lNomeTabela & ".XML")
        Catch
            MessageBox.Show("Erro ao processar a tabela " & lNomeTabela, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            dsDados.Dispose()
            Exit Sub
        End Try

        ' The DataSet holds the single table that ExportaDados wrote under lNomeTabela.
        dtDados = dsDados.Tables(0)

        ' With an empty file, no connection is opened and the table's existing rows are left as
        ' they are.
        If dtDados.Rows.Count > 0 Then
            strCamposInsert.Append("INSERT INTO ")

            strCamposInsert.Append(lNomeTabela)
            strCamposInsert.Append(" ( ")
            For I = 0 To dtDados.Columns.Count - 1
                If I > 0 Then
                    strCamposInsert.Append(", ")
                End If
                ' Each name is bracketed with any "]" doubled, so "Codigo do Cliente" becomes
                ' "[Codigo do Cliente]".
                strTemp = "[" & dtDados.Columns(I).ColumnName.Replace("]", "]]") & "]"
                strCamposInsert.Append(strTemp)
            Next
            strCamposInsert.Append(" ) VALUES ( ")

            conn = New OleDb.OleDbConnection(gConnectionString)

            conn.Open()
            If dtDados.Rows.Count > 0 Then
                'Montar SQL para verificar existencia
                PreparaCondicao()
                strSqlExistente.Append("SELECT COUNT(1) FROM ")
                strSqlExistente.Append(lNomeTabela)
                strSqlExistente.Append(lCondicao)
                cmd = New OleDb.OleDbCommand(strSqlExistente.ToString, conn)
                ' The number of rows the PreparaCondicao filter matches decides whether the user
                ' is asked about deleting them.
                I = CType(cmd.ExecuteScalar(), Integer)
                If I > 0 Then
                    ' Yes is the default button here. Answering No keeps the existing rows, and
                    ' the inserts below are still attempted on top of them.
                    If MessageBox.Show("A tabela " & lNomeTabela & ControlChars.Lf & "Existe(m) " & I & " registro(s) existente no período informado." & ControlChars.Lf & "Deseja excluílos?", "Exclusão de Registros!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        'Montar SQL para delete
                        strSqlDelete.Append("DELETE FROM ")
                        strSqlDelete.Append(lNomeTabela)
                        strSqlDelete.Append(lCondicao)
                        cmd = New OleDb.OleDbCommand(strSqlDelete.ToString, conn)
                        ' A delete that removes nothing is reported, but the import continues with
                        ' the inserts.
                        If cmd.ExecuteNonQuery = 0 Then
                            MessageBox.Show("Erro ao excluir registro", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                End If
            End If
            For I = 0 To dtDados.Rows.Count - 1
                ' The builders are reused for every row, so they are emptied first.
                strCamposValues.Remove(0, strCamposValues.Length)
                For J = 0 To dtDados.Columns.Count - 1
                    If J > 0 Then
                        strCamposValues.Append(", ")
                    End If
                    ' Null dates go through PreparaDados with the text "Null", which returns
                    ' "Null" for both database kinds. Other null values get the literal directly,
                    ' so every null ends up as Null in the VALUES list.
                    If dtDados.Columns.Item(J).DataType.ToString = "System.DateTime" And IsDBNull(dtDados.Rows(I)(J)) Then
                        strCamposValues.Append(PreparaDados("Null", dtDados.Columns.Item(J).DataType.ToString))
                    ElseIf IsDBNull(dtDados.Rows(I)(J)) Then
                        strCamposValues.Append("Null")
                    Else
                        ' The cell value is turned into text for the String parameter, and
                        ' PreparaDados parses it back according to the column type.
                        strCamposValues.Append(PreparaDados(dtDados.Rows(I)(J), dtDados.Columns.Item(J).DataType.ToString))
                    End If
                Next
                strCamposValues.Append(" )")
                strSql.Remove(0, strSql.Length)
                strSql.Append(strCamposInsert.ToString)
                strSql.Append(strCamposValues.ToString)
                ' Each insert is guarded separately, so one failing row shows its SQL and the loop
                ' moves on to the next row.
                Try
                    cmd = New OleDb.OleDbCommand(strSql.ToString, conn)
                    If cmd.ExecuteNonQuery = 0 Then
                        MessageBox.Show("Registro não foi incluído.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Catch
                    MessageBox.Show(Err.Description & ControlChars.Lf & strSql.ToString, "GravaDados: Erro ao incluir registro.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
            cmd.Dispose()
            conn.Close()
            conn.Dispose()
        End If
        dtDados.Dispose()
        dsDados.Dispose()

        MessageBox.Show("Importação de dados concluída com sucesso!", "Operação Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Drives the whole run. It loads the list of base tables and calls ExportaImporta for each
    ''' name in the fixed list, skipping every other table. On SQL Server the list comes from
    ''' INFORMATION_SCHEMA for catalog sgp_data, with TABLE_NAME aliased to "Nome" as ExportaImporta
    ''' expects.
    ''' </summary>
    Private Sub LoopTabelas()
        Dim I As Short
        Dim oDt As DataTable
        Dim K As Short

        If bdSqlServer Then

            lSQL = ""
            lSQL &= "SELECT TABLE_NAME AS Nome"
            lSQL &= "  FROM INFORMATION_SCHEMA.TABLES As Tabela"
            lSQL &= " WHERE TABLE_TYPE = " & preparaTexto("BASE TABLE")
            lSQL &= "   AND TABLE_CATALOG = " & preparaTexto("sgp_data")
            lSQL &= " ORDER BY TABLE_NAME"

            dtTabela = Conectar.MontaDS(lSQL, "Tabela").Tables("Tabela")
        ElseIf bdAccess Then

            connSGP.Open()
            oDt = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        End If

        ' When no tables are listed, nothing runs and no completion message is shown.
        If dtTabela.Rows.Count > 0 Then

            ' This name list is the same as the one in PreparaCondicao, so every table processed
            ' gets a row filter.
            For I = 0 To CShort(dtTabela.Rows.Count - 1)
                If dtTabela.Rows(I)("Nome") = "AcertoVendaECF" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Bomba" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Cartao_Credito" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Cliente" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Combustivel" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Conversao_Medicao_Combustivel" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Credito" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Estoque" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "EstoquePadrao" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Fornecedor" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Funcionario" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Grupo" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Integracao_Caixa" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "LancamentoPadrao" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Movimento_Desconto_Personalizado" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Plano_Conta" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Produto" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "SubEstoque" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "Sub_Grupo" Then
                    ExportaImporta(I)
                ElseIf dtTabela.Rows(I)("Nome") = "TaxaAdmCartaoCredito" Then
                    ExportaImporta(I)
                Else

                End If
            Next

            ' In import mode, ImportaDados has already shown a completion message for each table,
            ' so this one closes the whole run.
            If rbtExporta.Checked Then
                MessageBox.Show("Exportação de dados concluída com sucesso!", "Operação Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf rbtImporta.Checked Then
                MessageBox.Show("Importação de dados concluída com sucesso!", "Operação Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Fetches a single row only to learn the table's column names. It builds a bracketed select
    ''' list from them, e.g. columns Codigo and Nome give "SELECT [Codigo], [Nome]".
    ''' </summary>
    Private Sub PreparaCampos()
        Dim dt As DataTable
        Dim K As Short

        dt = Conectar.MontaDS("SELECT TOP 1 * FROM " & lNomeTabela, lNomeTabela).Tables(0)

        For K = 0 To CShort(dt.Columns.Count - 1)
            If K = 0 Then
                lCampos = "SELECT [" & dt.Columns(K).ColumnName & "]"
            Else
                lCampos = lCampos & ", [" & dt.Columns(K).ColumnName & "]"
            End If
        Next
        dt.Dispose()


    End Sub

    ''' <summary>
    ''' Lists the logical disks reported by WMI class Win32_LogicalDisk as entries such as "C: -
    ''' Disco Local". Other methods rely on the first two characters of each entry being the drive
    ''' name used in file paths.
    ''' </summary>
    Private Sub PreencheDrive()
        Dim objVolume As ManagementObject
        Dim objClass As ManagementClass
        Dim objCollection As ManagementObjectCollection
        Dim nNumObj As Short
        Dim nAvailUnits As UInt64
        Dim nTotalSize, nUsedSize As Long
        Dim sTmpStr As String
        Dim I As Integer

        Try
            nNumObj = 0

            objClass = New ManagementClass("Win32_LogicalDisk")
            objCollection = objClass.GetInstances()
            cboUnidade.Items.Clear()
            For Each objVolume In objCollection
                Select Case CType(objVolume.Properties("DriveType").Value, Integer)
                    Case 0 ' Unknown
                        sTmpStr = objVolume("Name") & " - " & "Desconhecido"
                    Case 1 ' No Root Directory
                        sTmpStr = objVolume("Name") & " - " & "Not Root Directory"
                    Case 2 ' Removable Disk
                        sTmpStr = objVolume("Name") & " - " & "Disco Removível"
                    Case 3 ' Local Disk
                        sTmpStr = objVolume("Name") & " - " & "Disco Local"
                    Case 4 ' Network Drive
                        sTmpStr = objVolume("Name") & " - " & "Disco de Rede"
                    Case 5 ' Compact Disc
                        sTmpStr = objVolume("Name") & " - " & "CD-Rom"
                    Case 6 ' RAM Disk
                        sTmpStr = objVolume("Name") & " - " & "Disco Virtual"
                End Select
                cboUnidade.Items.Add(sTmpStr)
                nNumObj = nNumObj + 1
            Next
            ' Selects the last disk listed. With no disks this sets -1, which leaves nothing
            ' selected, and ValidaDrive then blocks the run.
            cboUnidade.SelectedIndex = nNumObj - 1
        Catch
            MessageBox.Show(ErrorToString() & ControlChars.NewLine & Err.Description, "Erro: PreencheDrive.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Turns a cell's text into a SQL literal, chosen by the column's .NET type name and by whether
    ''' the database is Access or SQL Server. Integers round-trip through CInt, e.g. "42" gives 42.
    ''' Strings are quoted after VerificaCaracterEspecial. The text "Null" passes through unchanged
    ''' for dates. Doubles and Singles are written with the invariant culture so the decimal mark is
    ''' always a dot.
    ''' </summary>
    Private Function PreparaDados(ByVal xDados As String, ByVal xTipo As String) As String

        If xTipo = "System.Int16" Or xTipo = "System.Int32" Or xTipo = "System.Byte" Then
            PreparaDados = CStr(CInt(xDados))
        ElseIf xTipo = "System.String" Then
            PreparaDados = "'" & VerificaCaracterEspecial(xDados) & "'"
        ElseIf xTipo = "System.DateTime" Then
            If bdAccess Then
                If xDados = "Null" Then
                    PreparaDados = xDados
                Else
                    ' Access date literals are enclosed in # with month first, while the SQL
                    ' Server branch below quotes them with day first.
                    PreparaDados = "#" & VB6.Format(CDate(xDados), "mm/dd/yyyy HH:mm:ss") & "#"
                End If
            ElseIf bdSqlServer Then
                If xDados = "Null" Then
                    PreparaDados = xDados
                Else
                    PreparaDados = "'" & VB6.Format(CDate(xDados), "dd/MM/yyyy HH:mm:ss") & "'"
                End If
            End If
        ElseIf xTipo = "System.Decimal" Then
            If bdAccess Then
                ' Pads to ten integer digits and two decimals, then overwrites the separator with
                ' a dot whatever the culture uses. The separator sits at position 11, or 12 when a
                ' minus sign leads. For example, 12.5 gives "0000000012.50" and -3 gives
                ' "-0000000003.00". This relies on the integer part fitting in the padded digits.
                PreparaDados = VB6.Format((CDec(xDados)), "0000000000.00")
                If Mid(PreparaDados, 1, 1) = "-" Then
                    Mid(PreparaDados, 12, 1) = "."
                Else
                    Mid(PreparaDados, 11, 1) = "."
                End If
            ElseIf bdSqlServer Then
                ' The negative section uses one digit fewer than the positive one, so both put the
                ' separator at position 11. For example, 7 gives "0000000007.0000" and -3 gives
                ' "-000000003.0000".
                PreparaDados = VB6.Format((CDec(xDados)), "0000000000.0000;-000000000.0000")
                Mid(PreparaDados, 11, 1) = "."
            End If
        ElseIf xTipo = "System.Double" Or xTipo = "System.Single" Then
            PreparaDados = CDbl(xDados).ToString(System.Globalization.CultureInfo.InvariantCulture)
        ElseIf xTipo = "System.Boolean" Then
            If bdAccess Then
                PreparaDados = CStr(CBool(xDados))
            ElseIf bdSqlServer Then
                If xDados = "False" Then
                    PreparaDados = preparaBooleano(False)
                ElseIf xDados = "True" Then
                    PreparaDados = preparaBooleano(True)
                Else
                    PreparaDados = preparaBooleano(CBool(xDados))
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns True only when a drive is selected. Otherwise it completes the prompt with pTexto,
    ''' e.g. "Selecione uma unidade de Origem.", and moves focus to the drive list.
    ''' </summary>
    Public Function ValidaDrive(ByVal pTexto As String) As Boolean

        ValidaDrive = False

        If cboUnidade.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma unidade " & pTexto, "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboUnidade.Focus()
        Else
            ValidaDrive = True
        End If

    End Function

    ''' <summary>
    ''' Both modes validate the drive and then run LoopTabelas; only the prompt text differs. With
    ''' neither mode checked, nothing happens.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        If rbtImporta.Checked Then
            If ValidaDrive("de Origem.") Then
                LoopTabelas()
            End If
        ElseIf rbtExporta.Checked Then
            If ValidaDrive("para Destino.") Then
                LoopTabelas()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closing the form raises Closed, which writes the closing audit record.
    ''' </summary>
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

End Class
