Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Text
Imports System.IO
Imports System.Xml
Imports OleDb
Public Class ExportaImportaDados
    Inherits System.Windows.Forms.Form
    Private Sub ExportaImportaDados_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub ExportaImportaDados_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    Private Sub ExportaImportaDados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call CentraForm(Me)
        Call GravaAuditoria(1, Me.Name, 1, "")
        Call PreencheCboTabela()
        Call PreencheOperador()
        Call PreencheDrive()
    End Sub
    ''' <summary>
    ''' Rebuilds lCondicao and lSQL from the chosen field, operator and value, then refreshes the
    ''' grid. lCondicao is cleared first, so a failure before the WHERE clause is assembled leaves
    ''' it empty. This happens, for example, when CDate rejects the typed value for a date column.
    ''' The export and import buttons check for that empty value and stop. The Finally block always
    ''' runs MontaGrid, so after a failure the grid shows whatever lSQL last held.
    ''' </summary>
    Private Sub AtualizaGrid()
        Dim i As Integer
        Dim ds As New DataSet
        Dim xcampo As String
        Dim xCondicao As String
        Dim xOper As String
        Dim DT As DataTable
        Try
            Me.lCondicao = ""
            xcampo = Me.cboCampo.Text
            ' Strips surrounding brackets so a typed name such as "[Data da Entrada]" matches the
            ' bare ColumnName stored in DataTable.Columns.
            If Mid(xcampo, 1, 1) = "[" Then
                xcampo = Mid(xcampo, 2, Len(xcampo) - 2)
            End If
            xCondicao = Me.txtCondicao.Text
            ' lISQL is the one-row query set in cboTabela_Leave. It is run here only to learn each
            ' column's .NET type, so a table must have been chosen and left beforehand.
            DT = Conectar.MontaDS(lISQL, cboTabela.Text).Tables(0)
            For i = 0 To DT.Columns.Count - 1
                If DT.Columns.Item(i).ColumnName = xcampo Then
                    ' A string column with "Semelhante" becomes a LIKE pattern with embedded
                    ' quotes doubled. For example, O'Brien becomes '%O''Brien%'.
                    If DT.Columns.Item(i).DataType.ToString = "System.String" And cboOperador.Text = "Semelhante" Then
                        xCondicao = "'%" & Replace(xCondicao, "'", "''") & "%" & "'"
                    ElseIf DT.Columns.Item(i).DataType.ToString = "System.String" And cboOperador.Text <> "Semelhante" Then
                        xCondicao = "'" & Replace(xCondicao, "'", "''") & "'"
                    ElseIf DT.Columns.Item(i).DataType.ToString = "System.DateTime" Then
                        If bdAccess Then
                            xCondicao = "#" & VB6.Format(CDate(xCondicao), "mm/dd/yyyy") & "#"
                        ElseIf bdSqlServer Then
                            xCondicao = "'" & VB6.Format(CDate(xCondicao), "dd/MM/yyyy") & "'"
                        End If
                    End If
                    Exit For
                End If
            Next
            DT.Dispose()
            ' These labels must match exactly the texts added in PreencheOperador. An unlisted
            ' text leaves xOper empty.
            If Me.cboOperador.Text = "Diferente" Then
                xOper = "<>"
            ElseIf Me.cboOperador.Text = "Igual" Then
                xOper = "="
            ElseIf Me.cboOperador.Text = "Maior" Then
                xOper = ">"
            ElseIf Me.cboOperador.Text = "Maior Igual" Then
                xOper = ">="
            ElseIf Me.cboOperador.Text = "Menor" Then
                xOper = "<"
            ElseIf Me.cboOperador.Text = "Menor Igual" Then
                xOper = "<="
            ElseIf Me.cboOperador.Text = "Semelhante" Then
                xOper = "Like"
            End If
            ' The field goes in brackets as typed in cboCampo. For example, field Empresa,
            ' operator "Maior" and value 5 yield " WHERE [Empresa] > 5".
            Me.lCondicao = " WHERE [" & Me.cboCampo.Text & "] " & xOper & " " & xCondicao
            If Me.txtEmpresa.Text <> "" Then
                ' Val keeps only the leading number of the text, so "12x" filters on 12. An
                ' unreadable text filters on 0.
                Me.lCondicao = Me.lCondicao & " AND Empresa = " & Val(Me.txtEmpresa.Text)
            End If
            If Me.txtCondicao2.Text <> "" Then
                ' txtCondicao2 is appended verbatim after one space, so it must begin with its own
                ' connector such as AND or OR to form valid SQL.
                Me.lCondicao = Me.lCondicao & " " & Me.txtCondicao2.Text
            End If
            ' lCampos holds the "SELECT [a], [b]" head built by PreencheCampo for the current
            ' table.
            Me.lSQL = Me.lCampos
            Me.lSQL = Me.lSQL & " FROM " & Me.cboTabela.Text
            Me.lSQL = Me.lSQL & Me.lCondicao
        Catch
            MessageBox.Show(ErrorToString(), "Erro: AtualizaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call MontaGrid()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the target paths from the first two characters of the drive entry, such as "C:" from
    ''' "C: - Disco Local", plus a fixed subfolder and the table name. It offers to delete each
    ''' existing file, with No as the default button. It returns True only when neither file
    ''' remains, so declining either prompt aborts the export.
    ''' </summary>
    Private Function DeletaArquivosXml() As Boolean
        DeletaArquivosXml = False
        Dim xArquivoXml As String = Mid(cboUnidade.Text, 1, 2) & "\Bradeza.Net\" & cboTabela.Text & ".XML"
        Dim xArquivoXsd As String = Mid(cboUnidade.Text, 1, 2) & "\Bradeza.Net\" & cboTabela.Text & ".XSD"
        If File.Exists(xArquivoXml) Then
            If MessageBox.Show("O arquivo " & xArquivoXml & " existe!" & Chr(10) & "Deseja excluir o arquivo existente?", "Exclusão de Arquivo!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                File.Delete(xArquivoXml)
            End If
        End If
        If File.Exists(xArquivoXsd) Then
            If MessageBox.Show("O arquivo " & xArquivoXsd & " existe!" & Chr(10) & "Deseja excluir o arquivo existente?", "Exclusão de Arquivo!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                File.Delete(xArquivoXsd)
            End If
        End If
        If Not File.Exists(xArquivoXml) And Not File.Exists(xArquivoXsd) Then
            DeletaArquivosXml = True
        Else
            MessageBox.Show("Não é possível continuar a exportação de dados!" & Chr(10) & "O Arquivo deve ser deletado.", "Arquivo Existente!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Function
    ''' <summary>
    ''' File removal must come first because GeraArquivoXML does not check for existing files. The
    ''' success message appears only when both steps return True; each step reports its own errors.
    ''' </summary>
    Private Sub ExportaDados()
        If DeletaArquivosXml() Then
            If GeraArquivoXML() Then
                MessageBox.Show("Exportação de dados concluída com sucesso!", "Operação Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    Private Sub Finaliza()
        Call GravaAuditoria(1, Me.Name, 11, "")
    End Sub
    ''' <summary>
    ''' Reruns lSQL, which AtualizaGrid rebuilt just before, and writes the rows through
    ''' FiltroDateTimeXml. That writer is built with the output path and the two column names Data
    ''' and Data da Entrada. The schema goes to a separate .XSD so ImportaDados can load the column
    ''' types before the data. The function returns False on any exception.
    ''' </summary>
    Private Function GeraArquivoXML() As Boolean
        Dim ds As New DataSet()
        Dim xArquivoXml As String = Mid(cboUnidade.Text, 1, 2) & "\Bradeza.Net\" & cboTabela.Text & ".XML"
        Dim xArquivoXsd As String = Mid(cboUnidade.Text, 1, 2) & "\Bradeza.Net\" & cboTabela.Text & ".XSD"
        Dim xReader As FiltroDateTimeXml = Nothing
        Try
            GeraArquivoXML = False
            ds = Conectar.MontaDS(Me.lSQL, cboTabela.Text)
            Dim xCampos(1) As String
            xCampos(0) = "Data"
            xCampos(1) = "Data da Entrada"
            xReader = New FiltroDateTimeXml(xArquivoXml, xCampos)
            ds.WriteXml(xReader)
            ' The writer is set to Nothing after closing so the Finally block does not close it a
            ' second time. On an exception, the Finally block is what closes it.
            xReader.Close()
            xReader = Nothing
            ds.WriteXmlSchema(xArquivoXsd)
            ds.Dispose()
            GeraArquivoXML = True
        Catch
            MessageBox.Show(ErrorToString(), "Erro: GeraArquivoXML.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If xReader IsNot Nothing Then xReader.Close()
        End Try
    End Function
    ''' <summary>
    ''' Loads the exported .XSD and then the .XML for the chosen table and drive. It optionally
    ''' deletes target rows matching lCondicao, then inserts every row. MovimentoNFeXml rows go
    ''' through a cMovimentoNFeXml object, and other tables through generated INSERT statements.
    ''' Each failure is shown, counted in xFalhas, and the next row is still processed.
    ''' </summary>
    Private Sub ImportaDados()
        Dim campos As New System.Text.StringBuilder()
        Dim valores As New System.Text.StringBuilder()
        Dim consultaSelect As New System.Text.StringBuilder()
        Dim consultaDelete As New System.Text.StringBuilder()
        Dim consultaInsert As New System.Text.StringBuilder()
        Dim campo As String
        Dim i, c, r As Integer
        Dim Ds As New DataSet
        Dim DT As DataTable
        Dim xImagem As Byte()
        Dim xFalhas As Integer = 0
        Try
            ' The schema is read before the data. Without it, ReadXml would infer every column as
            ' String, and the type-based formatting in PreparaDados would not apply.
            Ds.ReadXmlSchema(Mid(cboUnidade.Text, 1, 2) & "\Bradeza.Net\" & cboTabela.Text & ".XSD")
            Ds.ReadXml(Mid(cboUnidade.Text, 1, 2) & "\Bradeza.Net\" & cboTabela.Text & ".XML")
        Catch
            MessageBox.Show("Erro ao processar a tabela " & cboTabela.Text, "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Ds.Dispose()
            Exit Sub
        End Try
        ' Only the first table of the file is imported.
        DT = Ds.Tables(0)
        If DT.Rows.Count > 0 Then
            If DT.TableName = "MovimentoNFeXml" Then
                MovimentoNFeXml = New CadastroDLL.cMovimentoNFeXml()
            Else
                campos.Append("INSERT INTO ")
                campos.Append(DT.TableName)
                campos.Append(" ( ")

                ' Bracketed only when the name contains a space. For example, "Data da Entrada"
                ' becomes "[Data da Entrada]" and "Empresa" stays bare.
                For i = 0 To DT.Columns.Count - 1
                    If i > 0 Then campos.Append(", ")
                    campo = DT.Columns.Item(i).ColumnName
                    For r = 0 To campo.Length - 1
                        If campo(r) = " " Then
                            campo = "[" & DT.Columns.Item(i).ColumnName & "]"
                        End If
                    Next
                    campos.Append(campo)
                Next

                ' campos now holds "INSERT INTO T ( a, [b c] ) VALUES ( ". This prefix is reused
                ' unchanged for every row.
                campos.Append(" ) VALUES ( ")
            End If
            ' A separate connection built from gConnectionString is opened for this import and
            ' closed in the Finally block below.
            conn = New OleDbConnection(gConnectionString)
            Try
            conn.Open()
            If DT.Rows.Count > 0 Then
                ' Counts target rows matching the same WHERE clause used to filter the export. i
                ' is reused here for the count before it serves as the row index. Answering Yes
                ' deletes those rows before inserting; answering No inserts on top of them.
                consultaSelect.Append("SELECT COUNT(1) FROM ")
                consultaSelect.Append(cboTabela.Text)
                consultaSelect.Append(lCondicao)
                cmd = New OleDbCommand(consultaSelect.ToString, conn)
                i = cmd.ExecuteScalar
                If i > 0 Then
                    If MessageBox.Show("A tabela " & cboTabela.Text & Chr(10) & "Existe(m) " & i & " registro(s) existente no período informado." & Chr(10) & "Deseja excluílos?", "Exclusão de Registros!", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        consultaDelete.Append("DELETE FROM ")
                        consultaDelete.Append(cboTabela.Text)
                        consultaDelete.Append(lCondicao)
                        cmd = New OleDbCommand(consultaDelete.ToString, conn)
                        If cmd.ExecuteNonQuery = 0 Then
                            MessageBox.Show("Erro ao excluir registro", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                End If
            End If
            For i = 0 To DT.Rows.Count - 1
                If DT.TableName = "MovimentoNFeXml" Then
                    With MovimentoNFeXml
                        ' A single object is reused for every row with its properties overwritten.
                        ' Incluir is called only when the file named in "Nome do Arquivo" exists
                        ' on this machine.
                        .Empresa = DT.Rows(i).Item("Empresa")
                        .Serie = DT.Rows(i).Item("Serie")
                        .Numero = DT.Rows(i).Item("Numero")
                        xImagem = DT.Rows(i).Item("Imagem")
                        .Imagem = xImagem
                        .NomeArquivo = DT.Rows(i).Item("Nome do Arquivo")
                        If File.Exists(.NomeArquivo) Then
                            If Not .Incluir Then
                                MessageBox.Show("Não foi possível incluir registro MovimentoNFeXml!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                xFalhas += 1
                            End If
                        Else
                            MessageBox.Show("Arquivo XML Não encontrado!" & ControlChars.NewLine & "Arquivo: " & .NomeArquivo, "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            xFalhas += 1
                        End If
                    End With
                Else
                    Try
                        ' valores is cleared for each row, while the column prefix in campos stays
                        ' fixed.
                        valores.Remove(0, valores.Length)
                        For c = 0 To DT.Columns.Count - 1
                            If c > 0 Then valores.Append(", ")
                            ' A null date is written as the literal Null, and a null Boolean is
                            ' written as True. A null in any other column type makes the
                            ' conversion of the Object argument to PreparaDados' String parameter
                            ' throw, so the Catch below counts that row as failed.
                            If DT.Columns.Item(c).DataType.ToString = "System.DateTime" And IsDBNull(DT.Rows(i).Item(c)) Then
                                valores.Append(PreparaDados("Null", DT.Columns.Item(c).DataType.ToString))
                            ElseIf DT.Columns.Item(c).DataType.ToString = "System.Boolean" And IsDBNull(DT.Rows(i).Item(c)) Then
                                valores.Append(PreparaDados("True", DT.Columns.Item(c).DataType.ToString))
                            Else
                                valores.Append(PreparaDados(DT.Rows(i).Item(c), DT.Columns.Item(c).DataType.ToString))
                            End If
                        Next
                        valores.Append(" )")
                        consultaInsert.Remove(0, consultaInsert.Length)
                        consultaInsert.Append(campos.ToString)
                        consultaInsert.Append(valores.ToString)
                    Catch ex As Exception
                        ' consultaInsert has not been rebuilt for this row yet, so the text shown
                        ' is the previous row's statement, or empty for the first row.
                        MessageBox.Show("Sequencia i=" & i & ControlChars.NewLine & Err.Description & ControlChars.NewLine _
                        & consultaInsert.ToString, "ImportaDados: Erro ao preparar dados.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        xFalhas += 1
                        Continue For
                    End Try
                    ' The insert runs in its own Try, so a database rejection is reported apart
                    ' from a formatting failure, and the loop continues.
                    Try
                        cmd = New OleDb.OleDbCommand(consultaInsert.ToString, conn)
                        If cmd.ExecuteNonQuery = 0 Then
                            MessageBox.Show("Registro não foi incluído.", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            xFalhas += 1
                        End If
                    Catch
                        MessageBox.Show(Err.Description & ControlChars.NewLine & consultaInsert.ToString, "ImportaDados: Erro ao incluir registro.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        xFalhas += 1
                    End Try
                End If
            Next
            Catch
                ' Reached when opening the connection, counting or deleting fails. The remaining
                ' rows are then skipped and one failure is counted.
                MessageBox.Show(ErrorToString(), "Erro: ImportaDados.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                xFalhas += 1
            Finally
                ' cmd is a form field and may hold the last command created in this import.
                If cmd IsNot Nothing Then cmd.Dispose()
                conn.Close()
                conn.Dispose()
            End Try
        End If
        ' An empty file, or any counted failure, yields the "not concluded" message.
        If DT.Rows.Count > 0 And xFalhas = 0 Then
            MessageBox.Show("Importação de dados concluída com sucesso!", "Operação Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Importação de dados não concluída!", "Operação Não Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        DT.Dispose()
        Ds.Dispose()
    End Sub
    ''' <summary>
    ''' Binds the DataSet and selects the table named after cboTabela. This relies on MontaDS naming
    ''' its table after its second argument, as PreencheCboTabela also does.
    ''' </summary>
    Private Sub MontaGrid()
        Try
            dtgDados.DataSource = Conectar.MontaDS(Me.lSQL, cboTabela.Text)
            dtgDados.DataMember = cboTabela.Text
        Catch
            MessageBox.Show(ErrorToString(), "Erro: MontaGrid.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Runs the one-row query in lISQL only to read column names. It lists them bare in cboCampo
    ''' and builds lCampos with every name bracketed, so names with spaces still work. For example,
    ''' columns Empresa and Data da Entrada give "SELECT [Empresa], [Data da Entrada]". A table with
    ''' no columns leaves lCampos as it was.
    ''' </summary>
    Private Sub PreencheCampo()
        Dim i As Integer
        Dim DT As DataTable = Conectar.MontaDS(lISQL, cboTabela.Text).Tables(0)
        cboCampo.Items.Clear()
        For i = 0 To DT.Columns.Count - 1
            cboCampo.Items.Add(DT.Columns.Item(i).ColumnName)
            If i = 0 Then
                Me.lCampos = "SELECT [" & DT.Columns.Item(i).ColumnName & "]"
            Else
                Me.lCampos = Me.lCampos & ", [" & DT.Columns.Item(i).ColumnName & "]"
            End If
        Next
        DT.Dispose()
    End Sub
    Private Sub PreencheCboTabela()

        Me.cboTabela.Items.Clear()
        ' SQL Server lists base tables of the current database from INFORMATION_SCHEMA, sorted and
        ' aliased as Nome.
        If bdSqlServer Then
            Me.lSQL = ""
            Me.lSQL = Me.lSQL & "SELECT TABLE_NAME AS Nome"
            Me.lSQL = Me.lSQL & "  FROM INFORMATION_SCHEMA.TABLES As Tabela"
            Me.lSQL = Me.lSQL & " WHERE TABLE_TYPE = " & preparaTexto("BASE TABLE")
            Me.lSQL = Me.lSQL & "   AND TABLE_CATALOG = " & preparaTexto(connSGP.Database)
            Me.lSQL = Me.lSQL & " ORDER BY TABLE_NAME"
            cboTabela.DataSource = Conectar.MontaDS(Me.lSQL, "Tabela").Tables("Tabela").DefaultView
        ElseIf bdAccess Then
            Dim schemaTable As DataTable
            connSGP.Open()
            ' Access uses the OLE DB schema with the fourth restriction "TABLE". TABLE_NAME is
            ' renamed Nome so the shared DisplayMember below works for both backends.
            schemaTable = connSGP.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            schemaTable.Columns("TABLE_NAME").ColumnName = "Nome"
            cboTabela.DataSource = schemaTable.DefaultView
            dtgDados.DataSource = schemaTable.DefaultView
        End If
        cboTabela.DisplayMember = "Nome"
    End Sub
    ''' <summary>
    ''' Lists logical disks through WMI's Win32_LogicalDisk as "name - label", for example "C: -
    ''' Disco Local". Only the first two characters are later used as the path root. A DriveType
    ''' outside 0 to 6 leaves strDriveInfo as it was for the previous disk.
    ''' </summary>
    Private Sub PreencheDrive()
        Try
            Dim objOSInfo As Management.ManagementObject
            Dim objClass As New Management.ManagementClass("Win32_LogicalDisk")
            Dim objCollection As Management.ManagementObjectCollection = objClass.GetInstances
            Dim strDriveInfo As String
            cboUnidade.Items.Clear()
            For Each objOSInfo In objCollection
                Select Case Convert.ToInt32(objOSInfo.Properties.Item("DriveType").Value)
                    Case 0
                        strDriveInfo = objOSInfo.Item("Name") & " - Desconhecido"
                    Case 1
                        strDriveInfo = objOSInfo.Item("Name") & " - Not Root Directory"
                    Case 2
                        strDriveInfo = objOSInfo.Item("Name") & " - Disco Removível"
                    Case 3
                        strDriveInfo = objOSInfo.Item("Name") & " - Disco Local"
                    Case 4
                        strDriveInfo = objOSInfo.Item("Name") & " - Disco de Rede"
                    Case 5
                        strDriveInfo = objOSInfo.Item("Name") & " - CD-Rom"
                    Case 6
                        strDriveInfo = objOSInfo.Item("Name") & " - Disco Virtual"
                End Select
                cboUnidade.Items.Add(strDriveInfo)
            Next
        Catch
            MessageBox.Show(ErrorToString(), "Erro: PreencheDrive.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The order and exact spelling here are what AtualizaGrid compares against to pick the SQL
    ''' operator.
    ''' </summary>
    Private Sub PreencheOperador()
        Me.cboOperador.Items.Clear()
        Me.cboOperador.Items.Add("Diferente")
        Me.cboOperador.Items.Add("Igual")
        Me.cboOperador.Items.Add("Maior")
        Me.cboOperador.Items.Add("Maior Igual")
        Me.cboOperador.Items.Add("Menor")
        Me.cboOperador.Items.Add("Menor Igual")
        Me.cboOperador.Items.Add("Semelhante")
    End Sub
    ''' <summary>
    ''' Turns one value's text into an SQL literal chosen by its .NET type name. Integers and bytes
    ''' pass through unchanged, strings are quoted after VerificaCaracterEspecial, and "Null" passes
    ''' through for dates. An unlisted type name returns Nothing.
    ''' </summary>
    Private Function PreparaDados(ByVal xDados As String, ByVal xTipo As String) As String
        If xTipo = "System.Int16" Or xTipo = "System.Int32" Or xTipo = "System.Int64" Or xTipo = "System.Byte" Then
            PreparaDados = xDados
        ElseIf xTipo = "System.String" Then
            PreparaDados = "'" & VerificaCaracterEspecial(xDados) & "'"
        ElseIf xTipo = "System.DateTime" Then
            If bdAccess Then
                If xDados = "Null" Then
                    PreparaDados = xDados
                Else
                    PreparaDados = "#" & VB6.Format(CDate(xDados), "mm/dd/yyyy") & "#"
                End If
            ElseIf bdSqlServer Then
                If xDados = "Null" Then
                    PreparaDados = xDados
                Else
                    PreparaDados = "'" & VB6.Format(CDate(xDados), "dd/MM/yyyy") & "'"
                End If
            End If
        ElseIf xTipo = "System.Decimal" Then
            If bdAccess Then
                ' The format gives ten integer digits, the current culture's decimal mark at
                ' position 11, and two decimals. The mark is then forced to ".". For example, 12.5
                ' becomes "0000000012.50", and a negative value shifts the mark to position 12
                ' because of the leading "-". More than ten integer digits moves the mark past the
                ' replaced position.
                PreparaDados = VB6.Format(CDec(xDados), "0000000000.00")
                If Mid(PreparaDados, 1, 1) = "-" Then
                    Mid(PreparaDados, 12, 1) = "."
                Else
                    Mid(PreparaDados, 11, 1) = "."
                End If
            ElseIf bdSqlServer Then
                ' The negative section has nine integer digits, so the "-" keeps the decimal mark
                ' at position 11 in both cases. For example, -3.25 becomes "-000000003.2500".
                PreparaDados = VB6.Format(CDec(xDados), "0000000000.0000;-000000000.0000")
                Mid(PreparaDados, 11, 1) = "."
            End If
        ElseIf xTipo = "System.Double" Or xTipo = "System.Single" Then
            ' The invariant culture guarantees "." as the decimal mark whatever the machine's
            ' regional settings.
            PreparaDados = CDbl(xDados).ToString(System.Globalization.CultureInfo.InvariantCulture)
        ElseIf xTipo = "System.Boolean" Then
            ' Access receives "True" or "False" verbatim, while SQL Server values go through
            ' preparaBooleano.
            If bdAccess Then
                PreparaDados = xDados
            ElseIf bdSqlServer Then
                If xDados = "False" Then
                    PreparaDados = preparaBooleano(False)
                ElseIf xDados = "True" Then
                    PreparaDados = preparaBooleano(True)
                Else
                    PreparaDados = xDados
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Checks table, field, operator and condition in that order, focusing the first missing one.
    ''' It returns True only when all four are set; company and drive are not checked here.
    ''' </summary>
    Public Function ValidaCampos() As Boolean
        ValidaCampos = False
        If Me.cboTabela.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma tabela.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboTabela.Focus()
        ElseIf Me.cboCampo.SelectedIndex = -1 Then
            MessageBox.Show("Selecione o campo a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboCampo.Focus()
        ElseIf Me.cboOperador.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um operador a ser testado.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboOperador.Focus()
        ElseIf Me.txtCondicao.Text = "" Then
            MessageBox.Show("Informe a condição a ser testada.", "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtCondicao.Focus()
        Else
            ValidaCampos = True
        End If
    End Function
    ''' <summary>
    ''' pTexto completes the prompt, so the same check serves export ("para Destino.") and import
    ''' ("de Origem.").
    ''' </summary>
    Public Function ValidaDrive(ByVal pTexto As String) As Boolean
        ValidaDrive = False
        If Me.cboUnidade.SelectedIndex = -1 Then
            MessageBox.Show("Selecione uma unidade " & pTexto, "Dados Incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.cboUnidade.Focus()
        Else
            ValidaDrive = True
        End If
    End Function
    ''' <summary>
    ''' AtualizaGrid must run first to rebuild lSQL and lCondicao for the current inputs. Export
    ''' proceeds only if a condition was built.
    ''' </summary>
    Private Sub btnExporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExporta.Click
        If ValidaCampos() Then
            If ValidaDrive("para Destino.") Then
                Call AtualizaGrid()
                If Me.lCondicao <> "" Then Call ExportaDados()
            End If
        End If
    End Sub
    ''' <summary>
    ''' lCondicao also scopes the count and delete of target rows, so it is rebuilt here before
    ''' importing.
    ''' </summary>
    Private Sub btnImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta.Click
        If ValidaCampos() Then
            If ValidaDrive("de Origem.") Then
                Call AtualizaGrid()
                If Me.lCondicao <> "" Then Call ImportaDados()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Preview only: builds the query and shows the matching rows.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If ValidaCampos() Then
            Call AtualizaGrid()
            Me.dtgDados.Focus()
        End If
    End Sub
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' This is the only place lISQL and lCampos are set. Choosing a table without leaving the box
    ''' keeps the field list and SELECT head of the previous table.
    ''' </summary>
    Private Sub cboTabela_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTabela.Leave
        If Me.cboTabela.SelectedIndex <> -1 Then
            Me.lISQL = "SELECT TOP 1 * FROM " & cboTabela.Text
            Call PreencheCampo()
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus along the chain table, field, operator, condition and Ok. It is then
    ''' swallowed via Handled; other keys pass through.
    ''' </summary>
    Private Sub cboTabela_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTabela.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.cboCampo.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub cboCampo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCampo.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.cboOperador.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub cboOperador_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboOperador.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.txtCondicao.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtCondicao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCondicao.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.btnOk.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmpresa.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            KeyAscii = 0
            Me.btnOk.Focus()
        End If
        ' ValidaInteiro receives KeyAscii, and a zero left afterwards suppresses the key.
        Call ValidaInteiro(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ' variavel local
    Private lSQL As String
    ''' <summary>
    ''' Set to "SELECT TOP 1 * FROM table" when the table box is left. It is used only to read
    ''' column names and types.
    ''' </summary>
    Private lISQL As String
    ''' <summary>
    ''' SELECT head listing every bracketed column of the current table.
    ''' </summary>
    Private lCampos As String
    ''' <summary>
    ''' WHERE clause from the last AtualizaGrid. It is empty when building failed, which blocks
    ''' export and import.
    ''' </summary>
    Private lCondicao As String
    ''' <summary>
    ''' Connection opened and disposed within each ImportaDados call.
    ''' </summary>
    Private conn As OleDb.OleDbConnection
    Private cmd As OleDb.OleDbCommand
    ''' <summary>
    ''' Reused for every MovimentoNFeXml row of an import.
    ''' </summary>
    Private MovimentoNFeXml As CadastroDLL.cMovimentoNFeXml
End Class
