' Runs a daily backup pass when the form is shown, then closes the form. On the second timer tick,
' old log and temporary files are pruned and VerificaEfetuaBackup runs. On the database server,
' that method renames the previous sgp, CheqPosto and nuvem .bak files to dated names and has SQL
' Server write fresh ones. It then prunes dated copies by age and may move them to a second drive.
' A client that names the server by IP instead copies the server's .bak files from its Drive
' setting into the local backup folder. Settings come from gNomeArquivoINI through ReadINI, and
' errors are logged through CriaLogSGP.
Imports System.IO
Imports System.Drawing.Printing
Imports Management

Public Class BackupBancoDados
    ''' <summary>
    ''' Only centres the form through CentraForm; the backup work waits for the timer started in
    ''' Activated.
    ''' </summary>
    Private Sub CadastroTeste_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CentraForm(Me)
    End Sub


    ''' <summary>
    ''' Counts Timer1 ticks for the whole life of the form and is never reset, so the work on the
    ''' second tick happens once even if the timer is started again.
    ''' </summary>
    Dim lContador As Integer = 0
    ''' <summary>
    ''' Activated may fire more than once; each time it only restarts Timer1, and lContador keeps
    ''' the work from repeating.
    ''' </summary>
    Private Sub BackupBancoDados_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' With 500 ms ticks and the work done on the second tick, the work begins roughly one
        ' second after the form is activated.
        Timer1.Enabled = True
        Timer1.Interval = 500

    End Sub
    ''' <summary>
    ''' Copies pPastaOrigem &amp; pArquivo into pPastaBackup under the same name, overwriting it.
    ''' pPastaOrigem must end in a backslash because the name is joined to it directly, while
    ''' pPastaBackup gets one added. Example: ("C:\Data\", "a.ini", "C:\Backup") copies
    ''' C:\Data\a.ini to C:\Backup\a.ini. A missing folder or source file is skipped with no log
    ''' entry; only an exception is logged.
    ''' </summary>
    Private Sub CopiaArquivos(ByVal pPastaOrigem As String, ByVal pArquivo As String, ByVal pPastaBackup As String)
        Try

            If gArqTxt.FolderExists(pPastaBackup) Then

                If gArqTxt.FileExists(pPastaOrigem & pArquivo) Then
                    gArqTxt.CopyFile(pPastaOrigem & pArquivo, pPastaBackup & "\" & pArquivo, True)

                End If
            End If

        Catch Ex As Exception
            CriaLogSGP(Me.Name & ":CopiaArquivos - Erro inesperado", Err.Description, "")
        End Try
    End Sub
    ''' <summary>
    ''' Copies every sgp_data*.bak in the backup folder to the same folder path on another drive,
    ''' including the current undated .bak. Returns True only when every copy was made.
    ''' </summary>
    Private Function CopiaBackupAntigoSgp(ByVal pPastaBackup As String, ByVal pUnidadeDestino As String) As Boolean
        Dim arquivos_backup As String()
        Dim n As Integer
        Dim File As System.IO.FileInfo

        Try

            ' The pattern is a fixed prefix, so it also takes files whose name carries any
            ' database-name suffix, such as those of a sgp_data2 database.
            arquivos_backup = Directory.GetFiles(pPastaBackup, "sgp_data*.bak")
            File = New System.IO.FileInfo("TESTE.TXT")
            n = -1

            For n = 0 To arquivos_backup.Length - 1
                ' Keeps only names whose last three characters are BAK in any case; on Windows a
                ' three-letter extension in the pattern can also match longer extensions, which
                ' this test drops.
                If arquivos_backup(n).Substring(arquivos_backup(n).Length - 3, 3).ToUpper = "BAK" Then

                    File = New System.IO.FileInfo(arquivos_backup(n).ToString)
                    ' The drive of pPastaBackup is swapped for pUnidadeDestino, so "C:\Backup\"
                    ' with "D:" gives "D:\Backup\" plus the file name. The target folder must
                    ' already exist. A failed copy is logged, ends the loop and returns False.
                    File.CopyTo(pUnidadeDestino & Mid(pPastaBackup, 3, pPastaBackup.Length - 2) & File.Name, True)

                End If
            Next
            ' Reached only when the listing and every copy succeeded, so an empty folder also
            ' returns True. A missing source folder throws in GetFiles, is logged, and leaves the
            ' default False.
            CopiaBackupAntigoSgp = True

        Catch Ex As Exception
            CriaLogSGP(Me.Name & ":CopiaBackupAntigoSgp - Erro inesperado", Err.Description, "")
        End Try
    End Function
    ''' <summary>
    ''' Same as CopiaBackupAntigoSgp for CheqPosto_data*.bak: each file goes to the same folder path
    ''' on pUnidadeDestino, overwriting. No match returns True; a missing folder or a failed copy is
    ''' logged and returns False.
    ''' </summary>
    Private Function CopiaBackupAntigoCheqPosto(ByVal pPastaBackup As String, ByVal pUnidadeDestino As String) As Boolean
        Dim arquivos_backup As String()
        Dim n As Integer
        Dim File As System.IO.FileInfo

        Try

            arquivos_backup = Directory.GetFiles(pPastaBackup, "CheqPosto_data*.bak")
            File = New System.IO.FileInfo("TESTE.TXT")
            n = -1

            For n = 0 To arquivos_backup.Length - 1
                If arquivos_backup(n).Substring(arquivos_backup(n).Length - 3, 3).ToUpper = "BAK" Then

                    File = New System.IO.FileInfo(arquivos_backup(n).ToString)
                    ' With pPastaBackup "C:\Backup\" (10 characters) and pUnidadeDestino "E:", Mid
                    ' from position 3 for 8 characters gives "\Backup\", so the file lands in
                    ' E:\Backup\ under its own name.
                    File.CopyTo(pUnidadeDestino & Mid(pPastaBackup, 3, pPastaBackup.Length - 2) & File.Name, True)

                End If
            Next
            CopiaBackupAntigoCheqPosto = True

        Catch Ex As Exception
            CriaLogSGP(Me.Name & ":CopiaBackupAntigoCheqPosto - Erro inesperado", Err.Description, "")
        End Try
    End Function
    ''' <summary>
    ''' Same copy rule for sgp_nuvem*.bak, with the same True and False results.
    ''' </summary>
    Private Function CopiaBackupAntigoNuvem(ByVal pPastaBackup As String, ByVal pUnidadeDestino As String) As Boolean
        Dim arquivos_backup As String()
        Dim n As Integer
        Dim File As System.IO.FileInfo

        Try

            arquivos_backup = Directory.GetFiles(pPastaBackup, "sgp_nuvem*.bak")
            File = New System.IO.FileInfo("TESTE.TXT")
            n = -1

            For n = 0 To arquivos_backup.Length - 1
                If arquivos_backup(n).Substring(arquivos_backup(n).Length - 3, 3).ToUpper = "BAK" Then

                    File = New System.IO.FileInfo(arquivos_backup(n).ToString)
                    File.CopyTo(pUnidadeDestino & Mid(pPastaBackup, 3, pPastaBackup.Length - 2) & File.Name, True)

                End If
            Next
            CopiaBackupAntigoNuvem = True

        Catch Ex As Exception
            CriaLogSGP(Me.Name & ":CopiaBackupAntigoNuvem - Erro inesperado", Err.Description, "")
        End Try
    End Function
    ''' <summary>
    ''' Deletes matching .bak files in pPastaBackup, which must end in a backslash, when they were
    ''' last written before today minus pQtdCopia days. It does so only when the folder holds more
    ''' than pQtdCopia such files. With pQtdCopia 0, every file not written today goes, which is how
    ''' VerificaEfetuaBackup clears copies already moved to another drive while keeping today's
    ''' .bak.
    ''' </summary>
    Private Sub DeletaBackupAntigoSgp(ByVal pPastaBackup As String, ByVal pQtdCopia As Short)
        Dim arquivos_backup As String()
        Dim n As Integer
        Dim File As System.IO.FileInfo

        Try

            ' The copies are named pPastaBackup & a name: under Mono, where a backslash is a plain
            ' character, these are names in the working folder, listed as such.
            arquivos_backup = Directory.GetFiles(Path.GetDirectoryName(Path.GetFullPath(pPastaBackup & "x")), Path.GetFileName(pPastaBackup & "sgp_data*.bak"))
            File = New System.IO.FileInfo("TESTE.TXT")
            n = -1

            ' The guard counts every matching file, dated or not and whatever its age. With
            ' pQtdCopia 10 and ten files nothing is deleted; with eleven, the age test below
            ' decides for each one.
            If arquivos_backup.Length < pQtdCopia + 1 Then Exit Sub

            For n = 0 To arquivos_backup.Length - 1
                If arquivos_backup(n).Substring(arquivos_backup(n).Length - 3, 3).ToUpper = "BAK" Then

                    File = New System.IO.FileInfo(arquivos_backup(n).ToString)
                    ' Compares calendar dates only. With pQtdCopia 10 the cutoff is ten days
                    ' before today, so a file written eleven days ago is deleted and one written
                    ' ten days ago stays.
                    If File.LastWriteTime.Date < Now.Date.AddDays(-pQtdCopia) Then File.Delete()

                End If
            Next

        Catch Ex As Exception
            CriaLogSGP(Me.Name & ":DeletaBackupAntigoSgp - Erro inesperado", Err.Description, "")
        End Try
    End Sub
    ''' <summary>
    ''' Same pruning as DeletaBackupAntigoSgp, for CheqPosto_data*.bak.
    ''' </summary>
    Private Sub DeletaBackupAntigoCheqPosto(ByVal pPastaBackup As String, ByVal pQtdCopia As Short)
        Dim arquivos_backup As String()
        Dim n As Integer
        Dim File As System.IO.FileInfo

        Try

            ' For "C:\Backup\", the full path of "C:\Backup\x" has the folder C:\Backup. The
            ' file-name part of the joined pattern is "CheqPosto_data*.bak", so that folder is
            ' searched for that pattern.
            arquivos_backup = Directory.GetFiles(Path.GetDirectoryName(Path.GetFullPath(pPastaBackup & "x")), Path.GetFileName(pPastaBackup & "CheqPosto_data*.bak"))
            File = New System.IO.FileInfo("TESTE.TXT")
            n = -1

            If arquivos_backup.Length < pQtdCopia + 1 Then Exit Sub

            For n = 0 To arquivos_backup.Length - 1
                If arquivos_backup(n).Substring(arquivos_backup(n).Length - 3, 3).ToUpper = "BAK" Then

                    File = New System.IO.FileInfo(arquivos_backup(n).ToString)
                    If File.LastWriteTime.Date < Now.Date.AddDays(-pQtdCopia) Then File.Delete()

                End If
            Next

        Catch Ex As Exception
            CriaLogSGP(Me.Name & ":DeletaBackupAntigoCheqPosto - Erro inesperado", Err.Description, "")
        End Try
    End Sub
    ''' <summary>
    ''' Same pruning for sgp_nuvem*.bak.
    ''' </summary>
    Private Sub DeletaBackupAntigoNuvem(ByVal pPastaBackup As String, ByVal pQtdCopia As Short)
        Dim arquivos_backup As String()
        Dim n As Integer
        Dim File As System.IO.FileInfo

        Try

            arquivos_backup = Directory.GetFiles(Path.GetDirectoryName(Path.GetFullPath(pPastaBackup & "x")), Path.GetFileName(pPastaBackup & "sgp_nuvem*.bak"))
            File = New System.IO.FileInfo("TESTE.TXT")
            n = -1

            If arquivos_backup.Length < pQtdCopia + 1 Then Exit Sub

            For n = 0 To arquivos_backup.Length - 1
                If arquivos_backup(n).Substring(arquivos_backup(n).Length - 3, 3).ToUpper = "BAK" Then

                    File = New System.IO.FileInfo(arquivos_backup(n).ToString)
                    If File.LastWriteTime.Date < Now.Date.AddDays(-pQtdCopia) Then File.Delete()

                End If
            Next

        Catch Ex As Exception
            CriaLogSGP(Me.Name & ":DeletaBackupAntigoNuvem - Erro inesperado", Err.Description, "")
        End Try
    End Sub


    ''' <summary>
    ''' Calls VerificaDeletaLogAntigo once per pattern with its retention in days, on C: and on the
    ''' drive from the Local/Drive setting. An exception inside each call is logged there and does
    ''' not stop the next pattern. Nothing here catches an exception from ReadINI; Timer1_Tick does.
    ''' </summary>
    Private Sub LoopVerificaLogAntigo()
        Dim Unid, mPastaLocal As String

        ' The drive is passed as written in the INI, such as "S:"; VerificaDeletaLogAntigo checks
        ' only its first letter for C and joins it to \VB5\Sgp\Data\.
        Unid = ReadINI("Local", "Drive", gNomeArquivoINI)
        mPastaLocal = Unid

        VerificaDeletaLogAntigo(mPastaLocal, "*.TMP", 5)
        VerificaDeletaLogAntigo(mPastaLocal, "*.TMV", 5)
        VerificaDeletaLogAntigo(mPastaLocal, "*.XML", 5)
        VerificaDeletaLogAntigo(mPastaLocal, "*.XSD", 5)
        ' TEF_NET logs also match TEF*.LOG. Because this call removes them at 90 days, the 180-day
        ' rule below keeps only the other TEF logs longer.
        VerificaDeletaLogAntigo(mPastaLocal, "TEF_NET*.LOG", 90)
        VerificaDeletaLogAntigo(mPastaLocal, "TEF*.LOG", 180)
        VerificaDeletaLogAntigo(mPastaLocal, "TTF*.LOG", 10)
        VerificaDeletaLogAntigo(mPastaLocal, "CADASTRODLL*.LOG", 90)
        VerificaDeletaLogAntigo(mPastaLocal, "BRADEZANET*.LOG", 180)

        VerificaDeletaLogAntigo(mPastaLocal, "ECF*.LOG", 90)
        VerificaDeletaLogAntigo(mPastaLocal, "SGP_RN*.LOG", 90)
        ' SGP*.LOG also covers the SGP_RN logs; both rules use 90 days, so those logs get the same
        ' retention either way.
        VerificaDeletaLogAntigo(mPastaLocal, "SGP*.LOG", 90)

    End Sub
    ''' <summary>
    ''' Deletes files matching pNomeArquivo under \VB5\Sgp\Data\ once they are at least pDiasAtras
    ''' days old. It scans C: first and then pUnidade, unless pUnidade is itself on C: (an empty
    ''' Drive is the current drive, as for ChDrive).
    ''' </summary>
    Private Sub VerificaDeletaLogAntigo(ByVal pUnidade As String, ByVal pNomeArquivo As String, ByVal pDiasAtras As Short)
        Dim arquivos_backup As String(), Unids() As String
        Dim UnidInicio As Short, UnidFinal As Short, Unid As String
        Dim n As Integer
        Dim File As System.IO.FileInfo

        ' OrElse keeps Substring from running on an empty string. "S:" gives two passes, C: and
        ' then S:; "c:" or an empty value gives only the C: pass.
        If pUnidade = "" OrElse pUnidade.Substring(0, 1).ToUpper = "C" Then
            UnidFinal = 1
        Else
            UnidFinal = 2
        End If

        Try

            UnidInicio = 1

            Dim n_pasta As Integer

            For n_pasta = UnidInicio To UnidFinal
                If n_pasta = 1 Then
                    Unid = "C:"
                Else
                    Unid = pUnidade
                End If

                ' A missing folder makes GetFiles throw, and the Catch then ends both passes. If
                ' C:\VB5\Sgp\Data\ does not exist, the second drive is not scanned.
                arquivos_backup = Directory.GetFiles(Unid & "\VB5\Sgp\Data\", pNomeArquivo)
                File = New System.IO.FileInfo("TESTE.TXT")
                n = -1

                If arquivos_backup.Length > 0 Then
                    For n = 0 To arquivos_backup.Length - 1

                        File = New System.IO.FileInfo(arquivos_backup(n).ToString)
                        ' DateDiff counts calendar days and the test is inclusive: with pDiasAtras
                        ' 5, a file last written five days ago is deleted and one from four days
                        ' ago stays. The DeletaBackupAntigo methods instead keep a file of exactly
                        ' pQtdCopia days.
                        If DateDiff(DateInterval.Day, File.LastWriteTime.Date, Now.Date) >= pDiasAtras Then File.Delete()

                    Next
                End If
            Next

        Catch Ex As Exception
            CriaLogSGP(Me.Name & ":VerificaDeletaLogAntigo - Erro inesperado", Err.Description, "")
        End Try
    End Sub


    ''' <summary>
    ''' Decides from the INI whether this machine is the database server or a client, and makes at
    ''' most one backup set per day. The last-write date of the undated sgp .bak marks the day. x
    ''' records the step reached, which the error message shows; an error ends the remaining steps
    ''' but still runs the Finally block.
    ''' </summary>
    Private Sub VerificaEfetuaBackup()
        Dim Unid, mNomeDatabase, mPastaLocal, mServidor, strope, strcomand, mMensagem, mComando As String
        Dim mUltimaModificacao As Date

        Dim mFaztile As Boolean = False
        Dim mServLocal As Boolean = False
        Dim x, Qtd_Copia As Short
        Dim mUnidadeDestino As String

        Dim bServidor As Boolean = False
        Dim bLocal As Boolean = False

        Dim sgp_nome, sgp_nome_cheqposto, sgp_nome_nuvem As String
        Dim MsgFaltaEspaco, EmailFaltaEspaco As String
        Dim nomeBD() As String
        Dim IpsServidor() As String
        Dim ComputerName As String
        Dim EnviaMsgBackup, EnviaEmailBackup As Boolean
        Dim StringLocal As String
        Dim ServidorSGP As String
        Dim UnidBackup As String
        Dim EfetuaBackup As String

        ' Notification and e-mail stay on unless the matching setting is exactly NAO; any other
        ' text, empty included, keeps them on.
        EnviaMsgBackup = True
        EnviaEmailBackup = True
        sgp_nome = "sgp_data"
        sgp_nome_cheqposto = "CheqPosto_data"
        sgp_nome_nuvem = "sgp_nuvem"

        'Pega Msg. Falta de Espaço
        mComando = ""
        MsgFaltaEspaco = ""
        EmailFaltaEspaco = ""
        x = 0

        EfetuaBackup = ReadINI("BACKUP", "Notifica Usuario", gNomeArquivoINI)
        If EfetuaBackup = "NAO" Then EnviaMsgBackup = False
        EfetuaBackup = ReadINI("BACKUP", "Envia Email", gNomeArquivoINI)
        If EfetuaBackup = "NAO" Then EnviaEmailBackup = False

        mNomeDatabase = ReadINI("LOCAL", "Nome Interno BD", gNomeArquivoINI)
        ' A database name other than sgp_data is appended to the sgp and nuvem names but not to
        ' CheqPosto: "2" gives sgp_data2 and sgp_nuvem2, while CheqPosto_data stays. An empty
        ' setting appends nothing.
        If mNomeDatabase <> "sgp_data" Then
            sgp_nome = sgp_nome & mNomeDatabase
            sgp_nome_nuvem = sgp_nome_nuvem & ReadINI("LOCAL", "Nome Interno BD", gNomeArquivoINI)
        End If

        ' This text and the two flags are used only by CalculaEspacoHD. That call runs before the
        ' Try, so an exception from it reaches Timer1_Tick and no backup is attempted.
        MsgFaltaEspaco = ReadINI("BACKUP", "Envia Mensagem por Falta de Espaco", gNomeArquivoINI)

        '*** Efetua verificação de Espaço livre ***
        CalculaEspacoHD(MsgFaltaEspaco, EnviaMsgBackup, EnviaEmailBackup)

        Try
            ' The folder is used without a trailing backslash, since one is added to each name
            ' below: "C:\Backup" gives C:\Backup\sgp_data.bak.
            mPastaLocal = ReadINI("BACKUP", "Pasta para Backup", gNomeArquivoINI)
            ServidorSGP = ReadINI("BACKUP", "IP do Servidor", gNomeArquivoINI)

            Unid = ReadINI("BACKUP", "Quantidade de Copias", gNomeArquivoINI)
            x = 1
            ' No setting keeps 10 copies, and text that Val cannot read gives 0. A number above
            ' the Short range throws, which the Catch reports as step 1.
            If Unid = "" Then
                Qtd_Copia = 10
            Else
                Qtd_Copia = CShort(Val(Unid))
            End If

            x = 2
            UnidBackup = ReadINI("BACKUP", "Unidade de Armazenamento das Copias", gNomeArquivoINI)
            ' The storage drive defaults to C:, and it matters only when it differs from the drive
            ' of the backup folder.
            If UnidBackup = "" Then UnidBackup = "C:"

            x = 3
            mNomeDatabase = ReadINI("Local", "Nome do Banco de Dados", gNomeArquivoINI)
            nomeBD = mNomeDatabase.Split(","c)
            mServidor = nomeBD(0)
            If mServidor = "127.0.0.1" Or mServidor = ServidorSGP Then
                bServidor = True
            Else
                IpsServidor = mNomeDatabase.Split("."c)
                If IsNumeric(IpsServidor(0)) Then bLocal = True
            End If

            x = 4
            If bServidor Then

                'Cria o diretório se não existir
                If Not gArqTxt.FolderExists(mPastaLocal) Then gArqTxt.CreateFolder(mPastaLocal)

                x = 5
                'Se existe o diretório
                If gArqTxt.FolderExists(mPastaLocal) Then

                    ' Only the sgp .bak decides whether a rename is due. The CheqPosto and nuvem
                    ' .bak files are then moved as well when they exist (a failed backup of the
                    ' previous day leaves none).
                    If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome & ".bak") Then

                        'Verifica se já foi feito o backup do dia
                        mUltimaModificacao = System.IO.File.GetLastWriteTime(mPastaLocal & "\" & sgp_nome & ".bak")
                        ' If the undated .bak was written today, the day's backup is done.
                        ' mFaztile stays False, so no backup runs and the Finally block copies
                        ' nothing.
                        If mUltimaModificacao.Date <> Now.Date Then
                            ' The suffix is the old file's day and month as two digits each, then
                            ' its year. Day 3 of month 7 gives sgp_data_03_07_ followed by the
                            ' year and .bak.
                            StringLocal = "_" & Format(mUltimaModificacao.Day, "00") & "_" & Format(mUltimaModificacao.Month, "00") & _
                                          "_" & mUltimaModificacao.Year & ".bak"
                            'Renomeia o bak atual para não ser sobreescrito
                            If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome & StringLocal) Then gArqTxt.DeleteFile(mPastaLocal & "\" & sgp_nome & StringLocal, True)
                            ' Any dated file already holding the target name is deleted first, so
                            ' the moves below find their targets free.
                            If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome_cheqposto & StringLocal) Then gArqTxt.DeleteFile(mPastaLocal & "\" & sgp_nome_cheqposto & StringLocal, True)
                            If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome_nuvem & StringLocal) Then gArqTxt.DeleteFile(mPastaLocal & "\" & sgp_nome_nuvem & StringLocal, True)
                            gArqTxt.MoveFile(mPastaLocal & "\" & sgp_nome & ".bak", mPastaLocal & "\" & sgp_nome & StringLocal)
                            If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome_cheqposto & ".bak") Then gArqTxt.MoveFile(mPastaLocal & "\" & sgp_nome_cheqposto & ".bak", mPastaLocal & "\" & sgp_nome_cheqposto & StringLocal)
                            If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome_nuvem & ".bak") Then gArqTxt.MoveFile(mPastaLocal & "\" & sgp_nome_nuvem & ".bak", mPastaLocal & "\" & sgp_nome_nuvem & StringLocal)
                            mFaztile = True
                        End If
                    Else
                        'Não existe backup, então pode ser feito o bak.
                        mFaztile = True
                    End If

                    ' Without SQL Server (bdSqlServer False) nothing is backed up, yet mFaztile is
                    ' True, so the Finally block still copies the configuration files.
                    If mFaztile Then
                        If bdSqlServer Then

                            ' Closing brackets in the name and quotes in the path are doubled so
                            ' each stays inside its delimiter in the T-SQL text. With the old file
                            ' renamed or absent, the backup goes to a path that holds no file yet.
                            strope = "BACKUP DATABASE [" & sgp_nome.Replace("]", "]]") & "] TO DISK = '" & (mPastaLocal & "\" & sgp_nome & ".bak").Replace("'", "''") & "'"

                            ' The three backups are chained: CheqPosto runs only after sgp
                            ' succeeds, and nuvem only after CheqPosto. The success message needs
                            ' all three, but the pruning and copying below depend on the sgp
                            ' backup alone.
                            If Conectar.ExecutaComandoSQLSemRetorno(strope, 1200) Then
                                strope = "BACKUP DATABASE [" & sgp_nome_cheqposto.Replace("]", "]]") & "] TO DISK = '" & (mPastaLocal & "\" & sgp_nome_cheqposto & ".bak").Replace("'", "''") & "'"
                                If Conectar.ExecutaComandoSQLSemRetorno(strope, 1200) Then
                                    strope = "BACKUP DATABASE [" & sgp_nome_nuvem.Replace("]", "]]") & "] TO DISK = '" & (mPastaLocal & "\" & sgp_nome_nuvem & ".bak").Replace("'", "''") & "'"
                                    If Conectar.ExecutaComandoSQLSemRetorno(strope, 1200) Then
                                        MessageBox.Show("Cópia de segurança efetuada com sucesso!", "Cópia Concluída!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                End If

                                'Deleta os backups antigos
                                DeletaBackupAntigoSgp(mPastaLocal & "\", Qtd_Copia)
                                DeletaBackupAntigoCheqPosto(mPastaLocal & "\", Qtd_Copia)
                                DeletaBackupAntigoNuvem(mPastaLocal & "\", Qtd_Copia)
                                ' Runs only when the storage drive differs from the first two
                                ' characters of the folder, ignoring case. Folder "C:\Backup" with
                                ' storage "E:" copies into E:\Backup\, the same folder pruned
                                ' below; with "c:", nothing is copied.
                                If UCase(UnidBackup) <> UCase(Mid(mPastaLocal, 1, 2)) Then
                                    ' All three copies are tried; the local ones go only when
                                    ' every copy was made.
                                    If CopiaBackupAntigoSgp(mPastaLocal & "\", UnidBackup) And _
                                       CopiaBackupAntigoCheqPosto(mPastaLocal & "\", UnidBackup) And _
                                       CopiaBackupAntigoNuvem(mPastaLocal & "\", UnidBackup) Then

                                        'Deleta os backups antigos já copiados
                                        DeletaBackupAntigoSgp(mPastaLocal & "\", 0)
                                        DeletaBackupAntigoCheqPosto(mPastaLocal & "\", 0)
                                        DeletaBackupAntigoNuvem(mPastaLocal & "\", 0)
                                    End If
                                    ' The copies on the storage drive are pruned as those of the
                                    ' backup folder are, even when a copy failed (a full drive).
                                    DeletaBackupAntigoSgp(UnidBackup & Mid(mPastaLocal, 3) & "\", Qtd_Copia)
                                    DeletaBackupAntigoCheqPosto(UnidBackup & Mid(mPastaLocal, 3) & "\", Qtd_Copia)
                                    DeletaBackupAntigoNuvem(UnidBackup & Mid(mPastaLocal, 3) & "\", Qtd_Copia)
                                End If
                            End If
                        End If
                    End If
                End If

            ElseIf bLocal Then
                x = 6
                ' This drive replaces the first two characters of the backup folder path to name
                ' the source files copied below.
                mUnidadeDestino = ReadINI("Local", "Drive", gNomeArquivoINI)

                'Verifica se não é o computador que tem instalado o Servidor
                If UCase(mUnidadeDestino) <> "C:" Then
                    x = 7

                    'Cria o diretório se não existir
                    If Not gArqTxt.FolderExists(mPastaLocal) Then gArqTxt.CreateFolder(mPastaLocal)

                    'Se existe o diretório
                    If gArqTxt.FolderExists(mPastaLocal) Then

                        x = 8
                        ' Same day check and renaming as in the server branch, but each step
                        ' records mComando and a step number. The CheqPosto and nuvem dated
                        ' targets are cleared whether or not their .bak exists.
                        If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome & ".bak") Then

                            x = 9
                            'Verifica se já foi feito o backup do dia
                            mUltimaModificacao = System.IO.File.GetLastWriteTime(mPastaLocal & "\" & sgp_nome & ".bak")
                            x = 10
                            If mUltimaModificacao.Date <> Now.Date Then
                                x = 11
                                StringLocal = "_" & Format(mUltimaModificacao.Day, "00") & "_" & Format(mUltimaModificacao.Month, "00") & _
                                            "_" & mUltimaModificacao.Year & ".bak"
                                'Renomeia o bak atual para não ser sobreescrito
                                x = 12
                                ' mComando keeps the last file operation attempted, and the Catch
                                ' appends it to its error text.
                                mComando = "Comando:Renomear. Origem=" & mPastaLocal & "\" & sgp_nome & ".bak Destino=" & mPastaLocal & "\" & sgp_nome & StringLocal
                                If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome & StringLocal) Then gArqTxt.DeleteFile(mPastaLocal & "\" & sgp_nome & StringLocal, True)
                                gArqTxt.MoveFile(mPastaLocal & "\" & sgp_nome & ".bak", mPastaLocal & "\" & sgp_nome & StringLocal)

                                x = 13
                                mComando = "Comando:Renomear. Origem=" & mPastaLocal & "\" & sgp_nome_cheqposto & ".bak Destino=" & mPastaLocal & "\" & sgp_nome_cheqposto & StringLocal
                                If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome_cheqposto & StringLocal) Then gArqTxt.DeleteFile(mPastaLocal & "\" & sgp_nome_cheqposto & StringLocal, True)
                                If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome_cheqposto & ".bak") Then gArqTxt.MoveFile(mPastaLocal & "\" & sgp_nome_cheqposto & ".bak", mPastaLocal & "\" & sgp_nome_cheqposto & StringLocal)

                                x = 14
                                mComando = "Comando:Renomear. Origem=" & mPastaLocal & "\" & sgp_nome_nuvem & ".bak Destino=" & mPastaLocal & "\" & sgp_nome_nuvem & StringLocal
                                If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome_nuvem & StringLocal) Then gArqTxt.DeleteFile(mPastaLocal & "\" & sgp_nome_nuvem & StringLocal, True)
                                If gArqTxt.FileExists(mPastaLocal & "\" & sgp_nome_nuvem & ".bak") Then gArqTxt.MoveFile(mPastaLocal & "\" & sgp_nome_nuvem & ".bak", mPastaLocal & "\" & sgp_nome_nuvem & StringLocal)

                                x = 15
                                mFaztile = True
                            End If
                        Else
                            'Não existe backup, então pode ser feito o bak.
                            mFaztile = True
                        End If

                        ' Efetuar Backup set to NAO stops only the copy. The renames above are
                        ' already done, and with mFaztile False the Finally block copies nothing.
                        EfetuaBackup = ReadINI("BACKUP", "Efetuar Backup", gNomeArquivoINI)
                        If EfetuaBackup = "NAO" Then mFaztile = False

                        If mFaztile Then
                            x = 23
                            strope = mPastaLocal & "\" & sgp_nome & ".bak"
                            ' The Mid statement overwrites the first two characters with the
                            ' drive. With mPastaLocal "C:\Backup" and Drive "S:", the source is
                            ' S:\Backup\sgp_data.bak and the target is C:\Backup\sgp_data.bak,
                            ' overwritten if present.
                            Mid(strope, 1, 2) = mUnidadeDestino
                            mComando = "Comando:Copiar. Origem=" & strope & " Destino=" & mPastaLocal & "\" & sgp_nome & ".bak"
                            ' If this copy throws, the Catch reports step 23, and neither the
                            ' pruning nor the CheqPosto and nuvem copies run.
                            gArqTxt.CopyFile(strope, mPastaLocal & "\" & sgp_nome & ".bak", True)

                            'Deleta os backups antigos
                            DeletaBackupAntigoSgp(mPastaLocal & "\", Qtd_Copia)

                            ' Each database is pruned right after its own copy, so a failure on a
                            ' later copy leaves the earlier folders already pruned.
                            x = 24
                            strope = mPastaLocal & "\" & sgp_nome_cheqposto & ".bak"
                            Mid(strope, 1, 2) = mUnidadeDestino
                            mComando = "Comando:Copiar. Origem=" & strope & " Destino=" & mPastaLocal & "\" & sgp_nome_cheqposto & ".bak"
                            gArqTxt.CopyFile(strope, mPastaLocal & "\" & sgp_nome_cheqposto & ".bak", True)

                            'Deleta os backups antigos
                            DeletaBackupAntigoCheqPosto(mPastaLocal & "\", Qtd_Copia)

                            x = 25
                            strope = mPastaLocal & "\" & sgp_nome_nuvem & ".bak"
                            Mid(strope, 1, 2) = mUnidadeDestino
                            mComando = "Comando:Copiar. Origem=" & strope & " Destino=" & mPastaLocal & "\" & sgp_nome_nuvem & ".bak"
                            gArqTxt.CopyFile(strope, mPastaLocal & "\" & sgp_nome_nuvem & ".bak", True)

                            'Deleta os backups antigos
                            DeletaBackupAntigoNuvem(mPastaLocal & "\", Qtd_Copia)
                        End If
                    End If
                End If
            End If

        Catch Ex As Exception
            ' The error is logged, then shown with its number, text and the step x reached; for
            ' example, Passo=24 means the CheqPosto copy on a client failed.
            CriaLogSGP(Me.Name & ":VerificaEfetuaBackup - Erro inesperado", Err.Description, "")

            strcomand = "Erro ao efetuar Cópia de Segurança." & vbCrLf
            strcomand = strcomand & " Erro N.=" & Err.Number & vbCrLf
            strcomand = strcomand & " Erro=" & Err.Description & vbCrLf
            strcomand = strcomand & " Passo=" & x & vbCrLf

            MessageBox.Show(strcomand, "Cópia Não Efetuada!", MessageBoxButtons.OK, MessageBoxIcon.Error)

            strcomand = strcomand & "O Computador:" & PegaIpNome() & " IP:" & PegaIpNumero() & vbCrLf
            strcomand = strcomand & mComando & vbCrLf
            strcomand = strcomand & "Servidor:" & bServidor & vbCrLf

        Finally
            ' Runs after success or failure alike once a backup was due, copying each file into
            ' mPastaLocal. A file missing from its source is skipped. The source folders are fixed
            ' on C:, whatever the INI drive settings say.
            If mFaztile Then
                ' Backup dos arquivos ini, etc.
                CopiaArquivos("C:\Bradeza.Net\", "sgp.ini", mPastaLocal)
                CopiaArquivos("C:\Bradeza.Net\", "CheqPosto.ini", mPastaLocal)
                CopiaArquivos("C:\Bradeza.Net\", "EnviaEmail.ini", mPastaLocal)
                CopiaArquivos("C:\Bradeza\AutoBradeza\", "AutoBradeza.ini", mPastaLocal)
                CopiaArquivos("C:\Bradeza.Net\Sgp\Data\", "Configuracao.mdb", mPastaLocal)
                CopiaArquivos("C:\Bradeza\BradezaNet\", "BradezaNet.mdb", mPastaLocal)
                CopiaArquivos("C:\Bradeza\BradezaNet\", "AtualizaNFeInternet.bat", mPastaLocal)
                CopiaArquivos("C:\Bradeza\BradezaNet\", "AtualizaSgpInternet.bat", mPastaLocal)
                CopiaArquivos("C:\Bradeza\BradezaNet\", "AtualizaSpedFiscal.bat", mPastaLocal)
            End If
        End Try

    End Sub


    ''' <summary>
    ''' The first tick only counts. The second stops the timer before the long work so no tick can
    ''' re-enter it, runs the log cleanup and then the backup, and closes the form. A later tick,
    ''' possible if Activated restarted the timer, just closes the form. An exception, including one
    ''' from CalculaEspacoHD, is logged here and skips Me.Close.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try

            lContador = lContador + 1

            If lContador = 2 Then
                Timer1.Enabled = False
                LoopVerificaLogAntigo()
                VerificaEfetuaBackup()
                Me.Close()
            ElseIf lContador > 2 Then
                Timer1.Enabled = False
                Me.Close()
            End If
        Catch Ex As Exception
            CriaLogSGP(Me.Name & ":Timer1_Tick - Erro inesperado", Err.Description, "")
        End Try
    End Sub

End Class
