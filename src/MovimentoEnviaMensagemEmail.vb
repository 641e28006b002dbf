' Lets the user compose a message and send it as e-mail, with sender and recipient chosen from
' communication users. Load opens a communication connection, resolves the global company and its
' group, and fills the send-mode, message-type, sender and recipient combos from lookup queries.
' The sender and recipient text boxes act as fronts for their combos: entering a box hands focus
' to its combo, and leaving the combo copies its text back. On OK the fields are validated, the
' message goes to the shared e-mail routine and is then recorded as a message movement. The
' connection opened in Load is closed by Finaliza when the form closes.
Imports CadastroDLL
Imports System.Windows.Forms

Public Class MovimentoEnviaMensagemEmail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set in Load and left at 0 when the company lookups fail. They filter the user list and are
    ''' passed to the recipient search dialog.
    ''' </summary>
    Private lEmpresaGlobal As Short
    Private lGrupoEmpresa As Short
    Private lSQL As String

    Dim lRemetenteEmpresaGlobal As Short = 0
    Dim lRemetenteEmpresaLocal As Short = 0
    Dim lRemetenteCodigo As Short = 0

    ''' <summary>
    ''' Indexes 0 to 100, so 101 slots. Only slot 0 is written, by the recipient search, and
    ''' ZeraVariaveis resets them all.
    ''' </summary>
    Dim lDestinatarioCodigoGlobal(100) As Short
    Dim lQtdDestinatario As Short = 0

    Dim EmailEnviado As New cEmailEnviado
    Dim Empresa As New CadastroDLL.cEmpresa
    Dim EnviaSMS As New sgp_cadastro.br.com.cgi2sms.webservice1.VolaSDKService
    Dim MovimentoMensagem As New cMovimentoMensagem
    Dim TipoMensagem As New cTipoMensagem
    Dim TipoEnviarMensagem As New cTipoEnviarMensagem

    ''' <summary>
    ''' Opened in Load and closed in Finaliza, so Finaliza relies on Load having run.
    ''' </summary>
    Dim lCmnkConexao As ComunicaDLL.CConexao

    Dim EmpresaComunicacao As New ComunicaDLL.cEmpresa
    Dim UsuarioComunicacao As New ComunicaDLL.cUsuarioComunicacao

    Public Sub New()
        InitializeComponent()
        ' Function keys reach TeclaFuncao through this handler, which maps them to the OK and Exit
        ' buttons.
        AddHandler MyBase.KeyDown, AddressOf MovimentoEnviaMensagemEmail_KeyDown
    End Sub

    Private Sub MovimentoEnviaMensagemEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 1, "")
        Cursor.Current = Cursors.Arrow
        CentraForm(Me)

        lCmnkConexao = New ComunicaDLL.CConexao
        lCmnkConexao.AbreConexao()

        lEmpresaGlobal = 0
        lGrupoEmpresa = 0
        ' If the local company is not found, both values stay 0, and the user query below filters
        ' on Empresa Global 0 or 7.
        If Empresa.LocalizarCodigo(gEmpresa) Then
            lEmpresaGlobal = Empresa.EmpresaGlobal
            If EmpresaComunicacao.LocalizarCodigo(lEmpresaGlobal) Then
                lGrupoEmpresa = EmpresaComunicacao.EmpresaGrupo
            End If
        End If

        cboMensagemPor.DataSource = TipoEnviarMensagem.MontaDS("SELECT Codigo, Nome FROM TipoEnviarMensagem ORDER BY Nome").Tables("TipoEnviarMensagem").DefaultView
        cboMensagemPor.DisplayMember = "Nome"
        cboMensagemPor.ValueMember = "Codigo"

        cboTipoMensagem.DataSource = TipoMensagem.MontaDS("SELECT Codigo, Nome FROM TipoMensagem ORDER BY Nome").Tables("TipoMensagem").DefaultView
        cboTipoMensagem.DisplayMember = "Nome"
        cboTipoMensagem.ValueMember = "Codigo"

        lSQL = "SELECT [Codigo Global] as Codigo, Nome"
        lSQL &= "  FROM UsuarioComunicacao"
        ' When the global company is 7, no WHERE clause is added and every user is listed.
        ' Otherwise the query keeps users of the own company or company 7, plus the group when one
        ' exists. With company 3 and group 2 it reads: WHERE ([Empresa Global] = 3 OR [Empresa
        ' Global] = 7) OR [Grupo de Empresa] = 2.
        If lEmpresaGlobal = 7 Then

        Else

            lSQL &= " WHERE ([Empresa Global] = " & CStr(lEmpresaGlobal)
            lSQL &= "    OR [Empresa Global] = " & 7 & ")"
            If lGrupoEmpresa > 0 Then
                lSQL &= "    OR [Grupo de Empresa] = " & CStr(lGrupoEmpresa)
            End If

        End If
        lSQL &= " ORDER BY Nome"
        cboDestinatario.DataSource = UsuarioComunicacao.MontaDS(lSQL).Tables("UsuarioComunicacao").DefaultView
        cboDestinatario.DisplayMember = "Nome"
        cboDestinatario.ValueMember = "Codigo"

        ' The sender combo gets the view from its own query call. Binding both combos to one view
        ' would make them share a current position in WinForms.
        cboRemetente.DataSource = UsuarioComunicacao.MontaDS(lSQL).Tables("UsuarioComunicacao").DefaultView
        cboRemetente.DisplayMember = "Nome"
        cboRemetente.ValueMember = "Codigo"

        LimpaTela()

        ' Selecting index 1 and then 0 forces the first entry to be reselected even if binding
        ' already sat on 0. Both lookup tables need at least two rows for this to work.
        cboMensagemPor.SelectedIndex = 1
        cboTipoMensagem.SelectedIndex = 1
        cboMensagemPor.SelectedIndex = 0
        cboTipoMensagem.SelectedIndex = 0

        ' These defaults only fill the display boxes. btnOk reads the sender and recipient codes
        ' from the combos' SelectedValue.
        txtRemetente.Text = sgp_variaveis_globais.gNomeEmpresa
        txtDestinatario.Text = "Suporte Técnico Exemplo"
    End Sub

    Private Sub MovimentoEnviaMensagemEmail_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Finaliza()
    End Sub

    ''' <summary>
    ''' The confirmation appears once both sends have returned. The result of each send shows only
    ''' in txtResposta and the audit log.
    ''' </summary>
    Private Sub EnviaMensagem()

        LoopProcessoEnviaEmail()

        MessageBox.Show("Mensagem enviada com sucesso!", "Envio concluído", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Audit event 11 marks the form closing before the connection is released.
    ''' </summary>
    Private Sub Finaliza()

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 11, "")

        lCmnkConexao.FechaConexao()

    End Sub

    Private Sub LimpaTela()
        Dim i As Short

        ' Matching is by exact type name and covers only the direct children of gpbDados, so
        ' derived or nested controls are not cleared.
        For i = 0 To gpbDados.Controls.Count - 1
            If gpbDados.Controls.Item(i).GetType.Name = "TextBox" Then
                gpbDados.Controls.Item(i).Text = ""
            ElseIf gpbDados.Controls.Item(i).GetType.Name = "ComboBox" Then
                gpbDados.Controls.Item(i).Text = ""
                gpbDados.Controls.Item(i).Text = ""
            ElseIf gpbDados.Controls.Item(i).GetType.Name = "CheckBox" Then
                gpbDados.Controls.Item(i).Text = ""
            End If
        Next

    End Sub

    Private Sub LoopProcessoEnviaEmail()

        ' Sends to the typed recipient first, then a copy to the fixed support address. Each send
        ' writes its own audit entry.
        EnviaEmail(txtDestinatario.Text.Trim)

        'Envia cópia do email para o suporte
        EnviaEmail("suporte@suporte.example")

    End Sub

    Private Sub EnviaEmail(ByVal pDestinatario As String)
        Dim Email As New cEnviaEmail
        Dim s As String

        ' The password comes from the INI key "Senha do Suporte" in section "Email". Envia returns
        ' a string, and only the exact value "ERRO" counts as a failure.
        s = Email.Envia("pop3.suporte.example", ReadINI("Email", "Senha do Suporte", gNomeArquivoINI), txtRemetente.Text.Trim _
                                , pDestinatario, txtAssunto.Text.Trim _
                                 , txtMensagem.Text.Trim)

        ' Both branches show the returned string in txtResposta. Only the audit text under event
        ' 30 differs.
        If s = "ERRO" Then
            txtResposta.Text = s
            sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 30, "Erro ao enviar P/:" & pDestinatario & " - " & txtAssunto.Text.Trim)
        Else
            txtResposta.Text = s
            sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 30, "Enviado P/:" & pDestinatario & " - " & txtAssunto.Text.Trim)
        End If

    End Sub

    ''' <summary>
    ''' Checks run in order: mode, type, sender, recipient, subject, body. It stops at the first
    ''' gap, shows a message and focuses that control, and returns True only when every check
    ''' passes.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        Dim Resp As Boolean = False

        If cboMensagemPor.SelectedIndex = -1 Then

            MessageBox.Show("Selecione um modo para enviar a mensagem.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboMensagemPor.Focus()

        ElseIf cboTipoMensagem.SelectedIndex = -1 Then

            MessageBox.Show("Selecione um tipo de mensagem.", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboTipoMensagem.Focus()

        ElseIf (txtRemetente.Text.Trim = "") Then

            MessageBox.Show("Informe o Email do remetente!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRemetente.Focus()

        ElseIf (txtDestinatario.Text.Trim = "") Then
            MessageBox.Show("Informe o Email do destinatário!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDestinatario.Focus()

        ElseIf (txtAssunto.Text.Trim = "") Then
            MessageBox.Show("Informe o assunto da mensagem!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAssunto.Focus()

        ElseIf (txtMensagem.Text.Trim = "") Then
            MessageBox.Show("Informe o texto da mensagem!", "Dados incompleto!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMensagem.Focus()

        Else

            Resp = True

        End If

        Return Resp
    End Function

    Private Sub ZeraVariaveis()
        Dim i As Short

        ' Keeps the array reset consistent with its declared upper bound of 100.
        For i = 0 To 100
            lDestinatarioCodigoGlobal(i) = 0
        Next
        lQtdDestinatario = 0
    End Sub

    Private Sub btnConsultaDestinatario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsultaDestinatario.Click
        Dim f As New ConsultaDestinatario

        sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 5, "")

        ' Passes the company and group to ConsultaDestinatario through gString, for example
        ' "3|@|2|@|". The dialog leaves its result in the same variable.
        gString = CStr(lEmpresaGlobal) & "|@|" & CStr(lGrupoEmpresa) & "|@|"

        f.ShowDialog()

        ' Runs after the dialog closes, so earlier selections are cleared before the new result is
        ' read.
        ZeraVariaveis()

        If Len(gString) > 0 Then

            ' The first field of the returned gString is the global user code. Val yields 0 for
            ' non-numeric text, and that code then fails the lookup below.
            lDestinatarioCodigoGlobal(0) = Val(RetiraGString(1))

            If UsuarioComunicacao.LocalizarCodigo(lDestinatarioCodigoGlobal(0)) Then
                ' Only the combo's selection changes here. txtDestinatario picks up the name when
                ' the combo loses focus.
                cboDestinatario.SelectedValue = UsuarioComunicacao.CodigoGlobal
            Else
                MessageBox.Show("Usuário não identificado!", "Erro de Integridade!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim i As Integer
        Dim s As String
        If ValidaCampos() Then

            ' The shared e-mail routine is called before the movement record is written, so the
            ' send happens whether or not the record succeeds.
            sgp_variaveis_globais.EnviaMensagemEmail(CStr(gEmpresa), gNomeEmpresa, txtAssunto.Text, txtMensagem.Text, True, 0)

            ' Val turns a missing SelectedValue into 0, so an unselected combo records code 0.
            If GravaMovimentoMensagem(Val(cboRemetente.SelectedValue), Val(cboDestinatario.SelectedValue) _
                                        , Val(cboMensagemPor.SelectedValue), txtRemetente.Text, txtDestinatario.Text _
                                        , txtAssunto.Text, txtMensagem.Text, Val(cboTipoMensagem.SelectedValue)) Then

                ' Audit event 10 is written only when the movement record was stored.
                sgp_variaveis_globais.GravaAuditoria(1, Me.Name, 10, "Envia mensagem por E-mail.")

            Else
                MessageBox.Show("Não foi possível incluir esta mensagem.", "Mensagem não será enviada.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' Focus moves to Exit whether or not the record was stored.
            btnSair.Focus()
        End If
    End Sub

    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    Private Sub txtAssunto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAssunto.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter (13) is swallowed and moves focus to the message body. This continues the sender
        ' to recipient to subject to body chain set by the other KeyPress handlers.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtMensagem.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDestinatario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDestinatario.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter moves on to the subject and is suppressed so it is not typed into the box.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtAssunto.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtRemetente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRemetente.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        ' Enter moves on to the recipient box. Its Enter handler then passes focus straight to the
        ' recipient combo.
        If KeyAscii = 13 Then
            KeyAscii = 0
            txtDestinatario.Focus()
        End If

        If KeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDestinatario_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestinatario.Enter
        ' The text box is only a display front. Focusing it raises the combo above it so the user
        ' picks from the list.
        cboDestinatario.BringToFront()
        cboDestinatario.Focus()
    End Sub

    Private Sub txtRemetente_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemetente.Enter
        cboRemetente.BringToFront()
        cboRemetente.Focus()
    End Sub

    Private Sub cboDestinatario_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDestinatario.Leave
        ' Puts the text box back on top showing the chosen display name. A name typed into the
        ' combo that matches no item is copied as typed.
        txtDestinatario.BringToFront()
        txtDestinatario.Text = cboDestinatario.Text
    End Sub

    Private Sub cboRemetente_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRemetente.Leave
        ' Mirrors the recipient swap: the chosen sender's name becomes the text box content.
        txtRemetente.BringToFront()
        txtRemetente.Text = cboRemetente.Text
    End Sub

    Private Sub txtMensagem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMensagem.GotFocus
        ' Selecting all on focus lets new typing replace the whole previous text.
        Me.txtMensagem.SelectAll()
    End Sub

    Private Sub txtAssunto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAssunto.GotFocus
        Me.txtAssunto.SelectAll()
    End Sub

    Private Sub txtDestinatario_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDestinatario.GotFocus
        Me.txtDestinatario.SelectAll()
    End Sub

    Private Sub txtRemetente_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemetente.GotFocus
        Me.txtRemetente.SelectAll()
    End Sub

    Private Sub MovimentoEnviaMensagemEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' TeclaFuncao receives the key event together with the OK and Exit buttons it can trigger.
        TeclaFuncao(e, btnOk, btnSair)
    End Sub
End Class
