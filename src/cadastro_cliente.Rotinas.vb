' Handles a client registration form: it fills the lookup combos, copies a Cliente record and its
' Credito record into the controls and back, switches buttons between browse and insert modes, and
' writes the client table to fixed-width text files. Load binds the lists and, unless
' lFlagCadastro is set, shows the last client through AtualizaTela. Inclui puts the form in insert
' mode (lOpcao = 1), and AtualizaTabela copies the edited controls back into the same Cliente and
' Credito objects. The methods share lOpcao, lCodigo, lFlagCadastro and the Cliente/Credito
' objects, and closing the form runs Finaliza.
Option Strict Off
Option Explicit On

#Region "Imports"
Imports CadastroDLL
#End Region

Partial Friend Class cadastro_cliente
    Inherits System.Windows.Forms.Form

    Private Sub cadastro_cliente_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate

        ' Load reads this flag: when it is non-zero, Load skips loading the last client and resets
        ' it to 0.
        lFlagCadastro = 1

    End Sub

    ''' <summary>
    ''' Binds every lookup combo before any record is shown, because AtualizaTela and Inclui select
    ''' items in these lists by value or index.
    ''' </summary>
    Private Sub cadastro_cliente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sLst_sql As String = ""

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Arrow

        CentraForm(Me)

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 1, "")

        ' Builds one display text per due-date row from three day windows. For example, a row with
        ' Codigo 1 and windows 1–10 (due 15), 11–20 (due 25) and 21–31 (due 5) shows as "1 - Dia 1
        ' a 10 V. 15  |  Dia 11 a 20 V. 25  |  Dia 21 a 31 V. 5". LTRIM turns each number into
        ' text so it can be joined.
        sLst_sql = "SELECT Codigo, LTRIM(Codigo) + "
        sLst_sql = sLst_sql & "' - Dia ' + LTRIM([Dia 1 Inicial]) + "
        sLst_sql = sLst_sql & "' a ' + LTRIM([Dia 1 Final]) + "
        sLst_sql = sLst_sql & "' V. ' + LTRIM([Dia 1 Vencimento]) + "
        sLst_sql = sLst_sql & "'  |  Dia ' + LTRIM([Dia 2 Inicial]) + "
        sLst_sql = sLst_sql & "' a ' + LTRIM([Dia 2 Final]) + "
        sLst_sql = sLst_sql & "' V. ' + LTRIM([Dia 2 Vencimento]) + "
        sLst_sql = sLst_sql & "'  |  Dia ' + LTRIM([Dia 3 Inicial]) + "
        sLst_sql = sLst_sql & "' a ' + LTRIM([Dia 3 Final]) + "
        sLst_sql = sLst_sql & "' V. ' + LTRIM([Dia 3 Vencimento])"
        sLst_sql = sLst_sql & " AS Nome"
        sLst_sql = sLst_sql & " FROM Vencimento"
        sLst_sql = sLst_sql & " ORDER BY Codigo"

        ' The table name passed to Tables() must match the name MontaDS gives the table. The UF
        ' combo below avoids this by taking Tables(0).
        cbo_vencimento.DataSource = Vencimento.MontaDS(sLst_sql).Tables("Vencimento").DefaultView
        cbo_vencimento.DisplayMember = "Nome"
        cbo_vencimento.ValueMember = "Codigo"

        cbo_convenio.DataSource = Convenio.MontaDS("SELECT Codigo, Nome FROM Convenio ORDER BY Nome").Tables("Convenio").DefaultView
        cbo_convenio.DisplayMember = "Nome"
        cbo_convenio.ValueMember = "Codigo"

        cbo_empresa.DataSource = Empresa.MontaDS("SELECT Codigo, Nome FROM Empresas ORDER BY Nome").Tables("Empresas").DefaultView
        cbo_empresa.DisplayMember = "Nome"
        cbo_empresa.ValueMember = "Codigo"

        cboGrupoCliente.DataSource = GrupoCliente.MontaDS("SELECT Codigo, Nome FROM GrupoCliente ORDER BY Nome").Tables("GrupoCliente").DefaultView
        cboGrupoCliente.DisplayMember = "Nome"
        cboGrupoCliente.ValueMember = "Codigo"

        cboUnidadeFederacao.DataSource = sgp_variaveis_globais.Conectar.MontaDS("SELECT Codigo, Nome FROM UnidadeFederacao ORDER BY Nome").Tables(0).DefaultView
        cboUnidadeFederacao.DisplayMember = "Nome"
        cboUnidadeFederacao.ValueMember = "Codigo"

        ' Called with empty UF and city, so the city list starts without a chosen state.
        ' AtualizaTela calls it again with the record's values.
        PreencheCboCidade("", "")

        PreencheCboCondicao()
        PreencheCboCreditoAprovado()

        ' With the flag at 0, the buttons are disabled first. Only the path that finds a record
        ' turns them back on in full. With no client, only Novo and Sair are enabled.
        If lFlagCadastro = 0 Then
            DesativaBotoes()
            If Cliente.LocalizarUltimo Then
                AtualizaTela()
                AtivaBotoes()
            Else
                btnNovo.Enabled = True
                btnSair.Enabled = True
            End If
            btnNovo.Focus()
        Else
            lFlagCadastro = 0
        End If

    End Sub

    ''' <summary>
    ''' Form closing always ends in Finaliza, which writes the closing audit entry and clears
    ''' gFormAberto.
    ''' </summary>
    Private Sub cadastro_cliente_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed

        Finaliza()

    End Sub

    ''' <summary>
    ''' Browse mode: the navigation buttons are on and the Ok/Cancel pair is hidden. DesativaBotoes
    ''' is the counterpart and hides everything.
    ''' </summary>
    Private Sub AtivaBotoes()

        btnNovo.Enabled = True
        btnAlterar.Enabled = True
        btnExcluir.Enabled = True
        btnPesquisa.Enabled = True
        btnSair.Enabled = True

        btnOk.Visible = False
        btnCancelar.Visible = False

        frm_move.Visible = True

        txt_codigo.Enabled = True

    End Sub

    ''' <summary>
    ''' Copies every control into the shared Cliente and Credito objects. It does not save them.
    ''' </summary>
    Private Sub AtualizaTabela()

        ' The key is only taken from the screen in insert mode (lOpcao = 1, set by Inclui). CInt
        ' throws if the code box is not numeric.
        If lOpcao = 1 Then Cliente.Codigo = CInt(txt_codigo.Text)
        Cliente.RazaoSocial = txt_razao_social.Text
        Cliente.Endereco = txt_endereco.Text
        Cliente.Bairro = txt_bairro.Text
        Cliente.UF = cboUnidadeFederacao.SelectedValue
        Cliente.Cidade = cboCidade.Text
        Cliente.CEP = msk_cep.CtlText
        Cliente.CPF = msk_cpf.CtlText
        Cliente.CGC = msk_cgc.CtlText
        Cliente.Identidade = txt_identidade.Text
        Cliente.OrgaoEmissor = txt_orgao_emissor.Text
        Cliente.InscricaoEstadual = txtInscricaoEstadual.Text
        Cliente.CodigoVencimento = cbo_vencimento.SelectedValue
        Cliente.CodigoConvenio = cbo_convenio.SelectedValue
        Cliente.Empresa = cbo_empresa.SelectedValue
        Cliente.Inativo = chk_inativo.CheckState
        Cliente.ImprimeDuplicata = chk_imprime_duplicata.CheckState
        Cliente.Email = txtEmail.Text
        Cliente.FormaPagamento = txtFormaPagamento.Text
        Cliente.GeraNotaAbastecimento = chbGeraNotaAbastecimento.Checked
        Cliente.ImprimeDadosECF = chbImprimeDadosECF.Checked

        '---------------- credito ------------------------------

        Credito.TipoPessoa = 3
        ' The credit record is tied to the client with TipoPessoa 3 and the same Codigo.
        ' AtualizaTela looks it up with the same pair.
        If lOpcao = 1 Then Credito.Codigo = CInt(txt_codigo.Text)
        ' fValidaValor converts the limit text. Approval is true only when the chosen text starts
        ' with "S".
        Credito.Limite = fValidaValor(txtLimiteCredito.Text)
        If Mid(cboAprovado.Text, 1, 1) = "S" Then
            Credito.Aprovado = True
        Else
            Credito.Aprovado = False
        End If
        ' Only the first character of the condition text is stored. AtualizaTela maps it back to a
        ' list position.
        Credito.Condicao = Mid(cboCondicao.Text, 1, 1)
        ' Val stops at the first non-numeric character, so "30 dias" gives 30 and an empty box
        ' gives 0.
        Credito.Prazo = Val(txtPrazo.Text)
        Credito.DiasAtraso = Val(txtDiasAtrazo.Text)

        '-------------------------------------------------------

        '---------------------- complementares-----------------------------

        Cliente.NomeConjuge = txtConjuge.Text
        Cliente.CPFConjuge = mskCpfConjuge.CtlText
        Cliente.NomeMae = txtNomeMae.Text
        Cliente.CodigoGrupoCliente = cboGrupoCliente.SelectedValue
        ' Phone numbers are stored without their mask. AtualizaTela applies fMascaraTelefone when
        ' showing them again.
        Cliente.Telefone = fDesmascaraTelefone(txt_telefone.Text)
        Cliente.Telefone2 = fDesmascaraTelefone(txtTelefone2.Text)
        Cliente.FAX = fDesmascaraTelefone(txtFax.Text)
        Cliente.Celular = fDesmascaraTelefone(txtCelular.Text)
        ' Combines today's date with the current time to whole seconds by formatting both to text
        ' and converting the result back to a Date.
        Cliente.DataAlteracao = CType(Format(Now.Date, "dd/MM/yyyy") & " " & Format(DateTime.Now, "HH:mm:ss"), Date)
        Cliente.DescontoEspecial = chbDescontoEspecial.Checked

    End Sub

    ''' <summary>
    ''' Shows the current Cliente, plus its credit record if one exists, and leaves the three data
    ''' groups disabled. lCodigo keeps the key of the record on screen.
    ''' </summary>
    Private Sub AtualizaTela()

        lCodigo = Cliente.Codigo

        txt_codigo.Text = CStr(Cliente.Codigo)
        txt_razao_social.Text = Cliente.RazaoSocial
        txt_endereco.Text = Cliente.Endereco
        txt_bairro.Text = Cliente.Bairro

        ' The selection is cleared before setting SelectedValue. If a stored value is missing from
        ' the list, the combo is left empty instead of keeping the previous record's choice. The
        ' same pattern is used for every bound combo below.
        cboUnidadeFederacao.SelectedIndex = -1
        cboUnidadeFederacao.SelectedValue = Cliente.UF

        txt_cidade.Text = Cliente.Cidade

        ' Runs after the UF combo and city text are set, passing the record's UF and city.
        PreencheCboCidade(Cliente.UF, Cliente.Cidade)

        msk_cep.CtlText = Cliente.CEP
        msk_cpf.CtlText = Cliente.CPF

        chbImprimeDadosECF.Checked = Cliente.ImprimeDadosECF
        chbDescontoEspecial.Checked = Cliente.DescontoEspecial

        chbGeraNotaAbastecimento.Checked = Cliente.GeraNotaAbastecimento

        txt_identidade.Text = Cliente.Identidade
        txt_orgao_emissor.Text = Cliente.OrgaoEmissor
        msk_cgc.CtlText = Cliente.CGC
        txtInscricaoEstadual.Text = Cliente.InscricaoEstadual

        cbo_vencimento.SelectedIndex = -1
        cbo_vencimento.SelectedValue = Cliente.CodigoVencimento

        cbo_convenio.SelectedIndex = -1
        cbo_convenio.SelectedValue = Cliente.CodigoConvenio

        cbo_empresa.SelectedIndex = -1
        cbo_empresa.SelectedValue = Cliente.Empresa

        ' Boolean fields are turned into explicit CheckState values. AtualizaTabela writes the
        ' CheckState back.
        If Cliente.Inativo = True Then
            chk_inativo.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk_inativo.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If Cliente.ImprimeDuplicata = True Then
            chk_imprime_duplicata.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chk_imprime_duplicata.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        txtEmail.Text = Cliente.Email
        txtFormaPagamento.Text = Cliente.FormaPagamento

        '-------------- dados de credito ----------------

        If Credito.LocalizarCodigo(3, Cliente.Codigo) Then
            ' The limit uses the current culture's separators, so 1234.5 shows as 1,234.50 or
            ' 1.234,50. Culture-dependent separators matter because fValidaValor later reads this
            ' text back.
            txtLimiteCredito.Text = Format(Credito.Limite, "###,###,##0.00")
            ' Maps the stored letter to a list position: "Ó" to 0, "B" to 1, "R" to 2, "P" to 3.
            ' Any other letter leaves the selection unchanged. The value round-trips only while
            ' the list items start with these letters, since AtualizaTabela saves the first
            ' character.
            If Credito.Condicao = "Ó" Then
                cboCondicao.SelectedIndex = 0
            ElseIf Credito.Condicao = "B" Then
                cboCondicao.SelectedIndex = 1
            ElseIf Credito.Condicao = "R" Then
                cboCondicao.SelectedIndex = 2
            ElseIf Credito.Condicao = "P" Then
                cboCondicao.SelectedIndex = 3
            End If
            ' Index 0 means approved. This pairs with AtualizaTabela reading "S" as the first
            ' character of the approved item.
            If Credito.Aprovado = True Then
                cboAprovado.SelectedIndex = 0
            Else
                cboAprovado.SelectedIndex = 1
            End If
            txtPrazo.Text = CStr(Credito.Prazo)
            txtDiasAtrazo.Text = CStr(Credito.DiasAtraso)
        Else
            ' With no credit record for this client, all credit fields are blanked so nothing from
            ' the previous record remains.
            txtLimiteCredito.Text = ""
            cboAprovado.SelectedIndex = -1
            cboAprovado.Text = ""
            cboCondicao.SelectedIndex = -1
            cboCondicao.Text = ""
            txtPrazo.Text = ""
            txtDiasAtrazo.Text = ""
        End If

        '----------------- complementares -------------------------

        txtConjuge.Text = Cliente.NomeConjuge
        mskCpfConjuge.CtlText = Cliente.CPFConjuge
        txtNomeMae.Text = Cliente.NomeMae
        cboGrupoCliente.SelectedIndex = -1
        cboGrupoCliente.SelectedValue = Cliente.CodigoGrupoCliente
        txt_telefone.Text = fMascaraTelefone(Cliente.Telefone)
        txtTelefone2.Text = fMascaraTelefone(Cliente.Telefone2)
        txtFax.Text = fMascaraTelefone(Cliente.FAX)
        txtCelular.Text = fMascaraTelefone(Cliente.Celular)

        ' The record is shown read-only. The groups stay disabled until other code enables them.
        grpbDados.Enabled = False
        grpbCredito.Enabled = False
        grpbComplementar.Enabled = False

    End Sub

    ''' <summary>
    ''' Hides Ok/Cancel as well, so callers such as Inclui must show the controls they need
    ''' afterwards.
    ''' </summary>
    Private Sub DesativaBotoes()

        btnNovo.Enabled = False
        btnAlterar.Enabled = False
        btnExcluir.Enabled = False
        btnPesquisa.Enabled = False
        btnSair.Enabled = False
        frm_move.Visible = False
        btnOk.Visible = False
        btnCancelar.Visible = False

    End Sub

    ''' <summary>
    ''' Writes one fixed-width line per client, ordered by company name, to a fixed file on drive C.
    ''' </summary>
    Private Sub ExportaDadosHSBC()

        Dim dsDados As New DataSet
        Dim dvDados As New DataView
        Dim sLst_sql As String
        Dim lContdor As Short
        Dim fsArquivo As IO.FileStream
        Dim sNomeArquivo As String = "C:\CLIENTE.TXT"
        Dim sArquivoStr As IO.StreamWriter
        Dim sLst_linha As String

        Try

            ' An existing file is opened for append, so repeated runs add their lines after the
            ' earlier ones.
            If IO.File.Exists(sNomeArquivo) Then
                fsArquivo = New System.IO.FileStream(sNomeArquivo, IO.FileMode.Append, IO.FileAccess.Write)
            Else
                fsArquivo = New System.IO.FileStream(sNomeArquivo, IO.FileMode.Create, IO.FileAccess.Write)
            End If

            sArquivoStr = New IO.StreamWriter(fsArquivo)

            sLst_sql = ""
            sLst_sql = sLst_sql & "SELECT Codigo, [Razao Social], Endereco, Bairro, Cidade, UF, CEP, CPF, CGC"
            sLst_sql = sLst_sql & "  FROM Cliente"
            sLst_sql = sLst_sql & " ORDER BY [Razao Social]"

            'ddsDados carrega todos os dados do SQL que ésta em Lst_sql
            dsDados = Cliente.MontaDS(sLst_sql)

            'é preenchido a propriedades Table da tabela que ésta sendo usado
            dvDados = dsDados.Tables(0).DefaultView

            ' Each line starts as a blank string and fields are overlaid with the Mid statement.
            ' Mid never changes the string's length: a longer value is cut to the field width, and
            ' a shorter one leaves the rest as spaces. For example, a 50-character name fills only
            ' columns 15–54.
            For lContdor = 0 To dvDados.Count - 1

                sLst_linha = "cpf(14)       NOME 40                                 ENDERECO 38                           CEP     BAIRRO         CIDADE         UF"
                sLst_linha = "12345678901234                                        12345678901234567890123456789012345678        123456789012345               12"
                sLst_linha = "              1234567890123456789012345678901234567890                                      12345678               123456789012345  "
                sLst_linha = "                                                                                                                                    "

                Mid(sLst_linha, 1, 14) = dvDados.Item(lContdor).Item("CGC")

                ' Columns 1–14 get the CGC when it is non-empty, otherwise the CPF.
                If Len(dvDados.Item(lContdor).Item("CGC")) > 0 Then
                    Mid(sLst_linha, 1, 14) = dvDados.Item(lContdor).Item("CGC")
                ElseIf Len(dvDados.Item(lContdor).Item("CPF")) > 0 Then
                    Mid(sLst_linha, 1, 14) = dvDados.Item(lContdor).Item("CPF")
                End If
                ' Layout: name 15–54, address 55–92, CEP 93–100, district 101–115, city 116–130,
                ' UF 131–132.
                Mid(sLst_linha, 15, 40) = dvDados.Item(lContdor).Item("Razao Social")
                Mid(sLst_linha, 55, 38) = dvDados.Item(lContdor).Item("Endereco")
                Mid(sLst_linha, 93, 8) = dvDados.Item(lContdor).Item("CEP")
                Mid(sLst_linha, 101, 15) = dvDados.Item(lContdor).Item("Bairro")
                Mid(sLst_linha, 116, 15) = dvDados.Item(lContdor).Item("Cidade")
                Mid(sLst_linha, 131, 2) = dvDados.Item(lContdor).Item("UF")

                sArquivoStr.WriteLine(sLst_linha)

            Next

            sArquivoStr.Flush()
            sArquivoStr.Close()
            fsArquivo.Close()

        Catch exError As Exception

            ' Any failure, such as a locked file or an unexpected column value, ends the export
            ' with a message box. Lines already written stay in the file.
            MessageBox.Show(ErrorToString())

        Finally

            ' These also run after the normal Close calls above. Closing an already-closed writer
            ' or stream has no effect.
            If sArquivoStr IsNot Nothing Then sArquivoStr.Close()
            If fsArquivo IsNot Nothing Then fsArquivo.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Writes a 500-column file: a header line, one detail line per client ordered by company name,
    ''' and a trailer line. Any earlier file is deleted first, so the file holds only this run.
    ''' </summary>
    Private Sub ExportaDadosBancoBrasil()

        Dim dsDados As New DataSet
        Dim dvDados As New DataView
        Dim sLst_sql As String
        Dim lContdor As Short
        Dim fsArquivo As IO.FileStream
        Dim sNomeArquivo As String = "C:\CLIENTE.TXT"
        Dim iRegistros As Short = 0
        Dim sArquivoStr As IO.StreamWriter
        Dim sLst_linha As String

        Try

            If IO.File.Exists(sNomeArquivo) Then
                IO.File.Delete(sNomeArquivo)
            End If

            fsArquivo = New System.IO.FileStream(sNomeArquivo, IO.FileMode.Create, IO.FileAccess.Write)
            sArquivoStr = New IO.StreamWriter(fsArquivo)

            'Header
            sLst_linha = Space(500)
            ' Header: record type "00", then "02", then the CGC and accent-stripped name of the
            ' company gEmpresa. The rest is filled with zeros up to column 500.
            Mid(sLst_linha, 1, 2) = "00"    'Tipo de registro
            Mid(sLst_linha, 3, 2) = "02"    'Cliente/Tipo de Serviço

            If Empresa.LocalizarCodigo(gEmpresa) Then
                Mid(sLst_linha, 5, 14) = Empresa.CGC    'CGC
                Mid(sLst_linha, 19, 30) = SubstituiAcentuacao(Empresa.Nome) 'Nome da Empresa
                Mid(sLst_linha, 49, 452) = StrDup(452, "0")  'Brancos
            Else
                ' If the company is not found, the CGC and name fields are zero-filled so the
                ' header keeps its width.
                Mid(sLst_linha, 5, 14) = StrDup(14, "0") 'CGC
                Mid(sLst_linha, 19, 30) = StrDup(30, "0")    'Nome
                Mid(sLst_linha, 49, 452) = StrDup(452, "0")  'Brancas
            End If

            sArquivoStr.WriteLine(sLst_linha)

            'Dados
            sLst_sql = ""
            sLst_sql = sLst_sql & "SELECT Codigo, [Razao Social], Endereco, Cidade, UF, CEP, CPF, CGC, Telefone"
            sLst_sql = sLst_sql & "  FROM Cliente"
            sLst_sql = sLst_sql & " ORDER BY [Razao Social]"

            'ddsDados carrega todos os dados do SQL que ésta em Lst_sql
            dsDados = Cliente.MontaDS(sLst_sql)

            'é preenchido a propriedades Table da tabela que ésta sendo usado
            dvDados = dsDados.Tables(0).DefaultView

            For lContdor = 0 To dvDados.Count - 1

                sLst_linha = "TP..cpf/CNPJ(14)  NOME 40                                 ENDERECO 38                           CEP     BAIRRO         CIDADE         UF"
                sLst_linha = "12  12345678901234                                        12345678901234567890123456789012345678        123456789012345               12"
                sLst_linha = "  12              1234567890123456789012345678901234567890                                      12345678               123456789012345  "
                ' The template strings above are replaced here: every detail line starts as 500
                ' spaces.
                sLst_linha = Space(500)

                Mid(sLst_linha, 1, 2) = "02"               'Tipo de Registro
                ' The document type is chosen by trimmed length: a 14-character CGC gives "02",
                ' otherwise an 11-character CPF gives "01". Anything else gives "03" with the
                ' client code as the number.
                If Len(Trim(dvDados(lContdor).Item("CGC"))) = 14 Then
                    Mid(sLst_linha, 3, 2) = "02"    'Tipo de cadastro
                    Mid(sLst_linha, 5, 14) = dvDados(lContdor).Item("CGC")         'Numero de Cadastro
                ElseIf Len(Trim(dvDados(lContdor).Item("CPF"))) = 11 Then
                    Mid(sLst_linha, 3, 2) = "01"    'Tipo de cadastro
                    Mid(sLst_linha, 5, 14) = dvDados(lContdor).Item("CPF")        'Numero de Cadastro
                Else
                    Mid(sLst_linha, 3, 2) = "03"    'Tipo de cadastro
                    Mid(sLst_linha, 5, 14) = dvDados(lContdor).Item("Codigo")         'Numero de Cadastro
                End If
                ' Name and address each take 37 columns after accents are replaced. Longer text is
                ' cut by Mid.
                Mid(sLst_linha, 19, 37) = SubstituiAcentuacao(dvDados(lContdor).Item("Razao Social"))
                Mid(sLst_linha, 56, 37) = SubstituiAcentuacao(dvDados(lContdor).Item("Endereco"))
                Mid(sLst_linha, 93, 8) = dvDados(lContdor).Item("CEP")
                Mid(sLst_linha, 101, 15) = SubstituiAcentuacao(dvDados(lContdor).Item("Cidade"))
                Mid(sLst_linha, 116, 2) = SubstituiAcentuacao(dvDados(lContdor).Item("UF"))
                ' The phone first takes its leading 10 characters at column 158. The lines below
                ' may overwrite it.
                Mid(sLst_linha, 158, 10) = dvDados(lContdor).Item("Telefone")
                ' An 11-character phone loses its first character. For example, "01134567890" is
                ' written as "1134567890".
                If Len(Trim(dvDados(lContdor).Item("Telefone"))) = 11 Then Mid(sLst_linha, 158, 10) = Mid(dvDados(lContdor).Item("Telefone"), 2, 10)
                ' A 10-character phone starting with "0" drops that zero and is padded with one
                ' space. For example, "0134567890" becomes "134567890 ".
                If Len(Trim(dvDados(lContdor).Item("Telefone"))) = 10 And Mid(dvDados(lContdor).Item("Telefone"), 1, 1) = "0" Then Mid(sLst_linha, 158, 10) = Mid(dvDados(lContdor).Item("Telefone"), 2, 9) & " "
                ' A phone of two characters or fewer is written as ten zeros.
                If Len(Trim(dvDados(lContdor).Item("Telefone"))) <= 2 Then Mid(sLst_linha, 158, 10) = StrDup(10, "0") 'telefone
                ' The credit limit and all columns through 500 are zero-filled on every detail
                ' line.
                Mid(sLst_linha, 168, 8) = StrDup(8, "0")    'Limite de Crédito
                Mid(sLst_linha, 176, 100) = StrDup(100, "0")
                Mid(sLst_linha, 276, 225) = StrDup(225, "0")

                sArquivoStr.WriteLine(sLst_linha)

                iRegistros = iRegistros + 1

            Next

            'gravação do registro Trailler
            sLst_linha = Space(500)

            Mid(sLst_linha, 1, 2) = "99"    'Tipo de registro
            ' The count written is the number of detail lines plus one. For example, three clients
            ' give "000004".
            Mid(sLst_linha, 3, 6) = Format(iRegistros + 1, "000000") 'Numeros de Registros
            Mid(sLst_linha, 9, 492) = StrDup(492, "0")  'Brancos

            sArquivoStr.WriteLine(sLst_linha)

            sArquivoStr.Flush()
            sArquivoStr.Close()
            fsArquivo.Close()

        Catch exError As Exception

            MessageBox.Show(ErrorToString())

        Finally

            If sArquivoStr IsNot Nothing Then sArquivoStr.Close()
            If fsArquivo IsNot Nothing Then fsArquivo.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Writes the closing audit entry and marks the form as no longer open in the global
    ''' gFormAberto.
    ''' </summary>
    Private Sub Finaliza()

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 11, "")
        gFormAberto = False

    End Sub

    ''' <summary>
    ''' Insert mode: lOpcao = 1 makes AtualizaTabela take the codes from the screen. Only Ok/Cancel
    ''' are left usable.
    ''' </summary>
    Private Sub Inclui()

        lOpcao = 1

        DesativaBotoes()

        btnNovo.Enabled = False
        btnOk.Visible = True
        btnCancelar.Visible = True

        ' Index 0 selects the first item of each list. This throws if a list came back empty.
        cbo_vencimento.SelectedIndex = 0
        cbo_convenio.SelectedIndex = 0
        cbo_empresa.SelectedIndex = 0

        ' Default credit values for a new client. The limit text uses a comma decimal separator,
        ' which fValidaValor converts in AtualizaTabela.
        txtLimiteCredito.Text = "1,00"
        cboAprovado.SelectedIndex = 0
        cboCondicao.SelectedIndex = 1
        txtPrazo.Text = "30"
        txtDiasAtrazo.Text = "5"

        ' The proposed code comes from Cliente.ProximoCodigo. AtualizaTabela later converts this
        ' text with CInt.
        txt_codigo.Text = CStr(Cliente.ProximoCodigo)

    End Sub

    ''' <summary>
    ''' Resets every control to its empty state, including the credit and complementary fields.
    ''' </summary>
    Private Sub LimpaTela()

        txt_codigo.Text = ""
        txt_razao_social.Text = ""
        txt_endereco.Text = ""
        txt_bairro.Text = ""
        txt_cidade.Text = ""
        cboUnidadeFederacao.SelectedIndex = -1
        ' Masked fields are reset to their placeholder patterns rather than to empty text.
        msk_cep.CtlText = "__.___-___"
        msk_cpf.CtlText = "___.___.___-__"
        txt_identidade.Text = ""
        txt_orgao_emissor.Text = ""
        msk_cgc.CtlText = "__.___.___/____-__"

        ' New-record defaults: invoice generation, ECF data and duplicate printing on; special
        ' discount and inactive off.
        chbGeraNotaAbastecimento.Checked = True
        chbDescontoEspecial.Checked = False
        chbImprimeDadosECF.CheckState = CheckState.Checked
        chk_imprime_duplicata.CheckState = CheckState.Checked
        chk_inativo.CheckState = CheckState.Unchecked

        txtInscricaoEstadual.Text = ""

        cbo_vencimento.SelectedIndex = -1
        cbo_convenio.SelectedIndex = -1
        cbo_empresa.SelectedIndex = -1

        txtEmail.Text = ""
        txtFormaPagamento.Text = ""

        txtLimiteCredito.Text = ""
        cboAprovado.SelectedIndex = -1
        cboAprovado.Text = ""
        cboCondicao.SelectedIndex = -1
        cboCondicao.Text = ""
        txtPrazo.Text = ""
        txtDiasAtrazo.Text = ""

        txtConjuge.Text = ""
        mskCpfConjuge.CtlText = "___.___.___-__"
        txtNomeMae.Text = ""
        txt_telefone.Text = ""
        txtTelefone2.Text = ""
        txtFax.Text = ""
        txtCelular.Text = ""

    End Sub
End Class
