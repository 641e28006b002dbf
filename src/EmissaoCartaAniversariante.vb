' Lists the people born in a chosen month and prints a birthday letter and an envelope for the one
' picked in the grid. Leaving the month combo, which Enter also triggers by moving focus to the
' grid, validates the choice and loads the grid. Double-clicking a row with a positive code runs
' the print handler, which opens two print previews in turn. Both page handlers store their
' PrintPageEventArgs in lE before calling ImprimeTexto, which draws through that shared Graphics.
Option Strict Off
Option Explicit On
Imports OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports Microsoft.VisualBasic.Compatibility

Public Class EmissaoCartaAniversariante
    Inherits System.Windows.Forms.Form

    Dim lFlagCadastro As Short
    Dim lSQl As String
    ''' <summary>
    ''' Holds the current page's event args so ImprimeTexto can reach its Graphics; it must be set
    ''' before any ImprimeTexto call.
    ''' </summary>
    Dim lE As PrintPageEventArgs
    Dim FontTitulo As New Font("Arial", 20)
    Dim FontNormal As New Font("Verdana", 16)
    Dim FontDados As New Font("Verdana", 6)
    ''' <summary>
    ''' Offsets in millimetres, since each page handler sets PageUnit to Millimeter before drawing.
    ''' </summary>
    Dim lMargemS As Single = 20 'Margem do Topo
    Dim lMargemE As Single = 10 'Margem da Esquerda
    Dim lAltura As Single = 285
    Dim lLargura As Single = 185
    Dim lLinha As Single
    Dim lPenaDesenho As Pen = New Pen(Color.FromArgb(0, 0, 0), 0.3)
    ''' <summary>
    ''' Reused between queries; PreencheGrid clears its table before refilling it.
    ''' </summary>
    Dim dsTabela As DataSet = New DataSet
    Dim dvTabela As DataView = New DataView


    Private Sub EmissaoCartaAniversariante_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GravaAuditoria(1, Me.Name, AuditoriaOperacao.AbrirTela, "")
        PreencheCboMes()
        ' The button stays disabled, so printing starts only from a grid double-click.
        btnImprimir.Enabled = False
        cboMes.Focus()

    End Sub

    Private Sub EmissaoCartaAniversariante_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Finaliza()
    End Sub

    Private Sub PreencheCboMes()
        cboMes.Items.Clear()
        ' The item data 0 to 11 is not read by the query; PreencheGrid converts the displayed text
        ' instead.
        cboMes.Items.Add(New VB6.ListBoxItem("Janeiro", 0))
        cboMes.Items.Add(New VB6.ListBoxItem("Fevereiro", 1))
        cboMes.Items.Add(New VB6.ListBoxItem("Março", 2))
        cboMes.Items.Add(New VB6.ListBoxItem("Abril", 3))
        cboMes.Items.Add(New VB6.ListBoxItem("Maio", 4))
        cboMes.Items.Add(New VB6.ListBoxItem("Junho", 5))
        cboMes.Items.Add(New VB6.ListBoxItem("Julho", 6))
        cboMes.Items.Add(New VB6.ListBoxItem("Agosto", 7))
        cboMes.Items.Add(New VB6.ListBoxItem("Setembro", 8))
        cboMes.Items.Add(New VB6.ListBoxItem("Outubro", 9))
        cboMes.Items.Add(New VB6.ListBoxItem("Novembro", 10))
        cboMes.Items.Add(New VB6.ListBoxItem("Dezembro", 11))
    End Sub

    Private Sub PreencheGrid()
        Dim strSql As String
        Dim strCnString As String
        Dim strSQLCaixaPostal As String
        Dim Dba As OleDbDataAdapter
        Dim gridTableTextBoxColumn As DataGridTextBoxColumn
        Dim gridTableStyle As DataGridTableStyle = New DataGridTableStyle
        If bdSqlServer Then
            strSQLCaixaPostal = sgp_variaveis_globais.ReadINI("LOCAL", "Nome do Banco de Dados", "c:\CheqPosto.ini")
            strCnString = "PROVIDER=SQLOLEDB.1;DATA SOURCE=" & strSQLCaixaPostal & ";INITIAL CATALOG=CheqPosto_Data;USER ID=sa;PASSWORD=" & gSenhaBD & ";"
        Else
            ' Without SQL Server the people are read from the program's own database, as the
            ' other reports read theirs.
            strCnString = gConnectionString
        End If

        strSql = " SELECT PessoaFisica.Codigo, Pessoa.Nome, PessoaFisica.[Data de Nascimento]"
        strSql &= "  FROM PessoaFisica, Pessoa"
        strSql &= " WHERE PessoaFisica.Codigo = Pessoa.Codigo"
        ' The month name shown in the combo is turned into a number with fMesExtensoParaNumero and
        ' CInt and compared with Month of the birth date, so picking "Março" keeps only people
        ' whose Month value equals that number.
        strSql &= " AND Month(PessoaFisica.[Data de Nascimento]) = " & CInt(sgp_variaveis_globais.fMesExtensoParaNumero(cboMes.Text))
        strSql &= " ORDER BY Pessoa.Nome   "
        Dba = New OleDbDataAdapter(strSql, strCnString)

        ' Matches the table name passed to Fill, so the grid applies these column styles to that
        ' table's view.
        gridTableStyle.MappingName = "PessoaFisica"

        gridTableTextBoxColumn = New DataGridTextBoxColumn
        With gridTableTextBoxColumn
            .MappingName = "Codigo"
            .HeaderText = " Código "
            .Width = 50
            .Alignment = HorizontalAlignment.Right
        End With
        gridTableStyle.GridColumnStyles.Add(gridTableTextBoxColumn)

        gridTableTextBoxColumn = New DataGridTextBoxColumn
        With gridTableTextBoxColumn
            .MappingName = "Nome"
            .HeaderText = "Nome"
            .Width = 250
        End With
        gridTableStyle.GridColumnStyles.Add(gridTableTextBoxColumn)

        gridTableTextBoxColumn = New DataGridTextBoxColumn
        With gridTableTextBoxColumn
            .MappingName = "Data de Nascimento"
            .HeaderText = "Dt.Nasc."
            .Width = 70
            .Format = "dd/MM/yyyy"
            .Alignment = HorizontalAlignment.Center
            .NullText = ""
        End With
        gridTableStyle.GridColumnStyles.Add(gridTableTextBoxColumn)

        Try
            ' Fill adds rows to an existing table, so without this clear a second month's people
            ' would be appended to the first month's.
            If dsTabela.Tables.Contains("PessoaFisica") Then dsTabela.Tables("PessoaFisica").Clear()
            Dba.Fill(dsTabela, "PessoaFisica")
            With dtgDados
                .TableStyles.Clear()
                .TableStyles.Add(gridTableStyle)
                .DataSource = dsTabela.Tables("PessoaFisica").DefaultView
            End With
        Catch ex As Exception
            MessageBox.Show("Não foi possível localizar Aniversariantes!", "Erro de Integridade", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Function ValidaCampos() As Boolean
        ValidaCampos = False
        If cboMes.SelectedIndex = -1 Then
            MessageBox.Show("Selecione um mês.", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboMes.Focus()
            Exit Function
        End If
        ValidaCampos = True
    End Function

    Private Function MarcaCelulas() As Boolean
        MarcaCelulas = False
        Try
            ' Column 0 is Codigo; a code of zero, non-numeric text or an exception from an empty
            ' grid leaves the result False.
            If Val(dtgDados.Item(dtgDados.CurrentRowIndex, 0)) > 0 Then
                MarcaCelulas = True
            Else
                Exit Function
            End If
        Catch ex As Exception
        End Try

    End Function

    Private Sub ZeraVariaveis()
    End Sub

    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        If Not ValidaCampos() Then Exit Sub
        ' Audits the print with the month's text before the previews open.
        Call GravaAuditoria(1, Me.Name, AuditoriaOperacao.Imprimir, "Mês: " & cboMes.Text)
        ' ShowDialog blocks, so the envelope preview opens only after the letter preview is
        ' closed.
        Call Relatorio1()
        Call Relatorio2()
    End Sub

    Private Sub cboMes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboMes.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Enter moves focus to the grid, which fires cboMes_Leave and loads it; zeroing the key
        ' marks it handled so it is not processed further.
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            KeyAscii = 0
            dtgDados.Focus()
        End If
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub cboMes_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMes.Leave
        If Not ValidaCampos() Then Exit Sub
        Call PreencheGrid()
    End Sub

    Private Sub dtgDados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDados.DoubleClick
        If Not MarcaCelulas() Then Exit Sub
        btnImprimir.Enabled = True
        ' Calls the click handler directly, so the audit and both previews run for the selected
        ' row.
        btnImprimir_Click(btnImprimir, New System.EventArgs())
        btnImprimir.Enabled = False

    End Sub

    Private Sub Finaliza()
        Call GravaAuditoria(1, Me.Name, AuditoriaOperacao.FechdarTela, "")
    End Sub

    Private Sub ImprimeTexto(ByVal pString As String, ByVal pFont As Font, ByVal pXI As Single, ByVal pXF As Single, ByVal pYF As Single, ByVal pPosicao As String)
        Dim StringPrint As StringFormat = New StringFormat()
        Dim EstruturaTexto As RectangleF = New RectangleF

        EstruturaTexto.X = pXI
        ' The box is h + 0.5 tall, where h is the font height in page units, and starts 0.3 above
        ' pYF - h. It therefore spans from pYF - h - 0.3 to pYF + 0.2. With LineAlignment Center,
        ' the text sits just above the pYF line.
        EstruturaTexto.Y = pYF - pFont.GetHeight(lE.Graphics) - 0.3
        EstruturaTexto.Height = pYF - (pYF - pFont.GetHeight(lE.Graphics)) + 0.5
        EstruturaTexto.Width = pXF - pXI

        ' Any other code leaves the StringFormat default alignment, which is Near.
        Select Case pPosicao
            Case "C" : StringPrint.Alignment = StringAlignment.Center
            Case "E" : StringPrint.Alignment = StringAlignment.Near
            Case "D" : StringPrint.Alignment = StringAlignment.Far
        End Select
        StringPrint.LineAlignment = StringAlignment.Center

        DesenhaTexto(lE.Graphics, pString, pFont, Brushes.Black, EstruturaTexto, StringPrint)
    End Sub


    Private Sub LoopRelatorio1(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        lE = Rel
        Dim dadosStr As String
        Dim Largura, Altura As Single
        Dim XMargem As Single = Rel.MarginBounds.Left   'Posição horizontal para impressão até onde for a margem
        Altura = FontTitulo.GetHeight(Rel.Graphics)
        With Rel.Graphics
            ' Must come before ImprimeTexto, because GetHeight and the rectangle coordinates are
            ' read in this unit.
            .PageUnit = GraphicsUnit.Millimeter

            lPenaDesenho.Width = 0.3

            Largura = lMargemS + 3
            XMargem = lMargemE + 3 'Margem Esquerda

            'Corpo do Formulario  
            ImprimeTexto(dtgDados.Item(dtgDados.CurrentRowIndex, 1), FontTitulo, lMargemE + 20, lMargemE + 150, lMargemS + 150, "C")
            ImprimeTexto(dtgDados.Item(dtgDados.CurrentRowIndex, 2), FontNormal, lMargemE + 20, lMargemE + 150, lMargemS + 160, "C")

            ' Each letter is a single page.
            Rel.HasMorePages = False
            lE = Rel
        End With
    End Sub

    Private Sub LoopRelatorio2(ByVal sender As Object, ByVal Rel As System.Drawing.Printing.PrintPageEventArgs)
        lE = Rel
        Dim dadosStr As String
        Dim Largura, Altura As Single
        Dim XMargem As Single = Rel.MarginBounds.Left   'Posição horizontal para impressão até onde for a margem
        Altura = FontTitulo.GetHeight(Rel.Graphics)
        With Rel.Graphics
            .PageUnit = GraphicsUnit.Millimeter

            lPenaDesenho.Width = 0.3

            Largura = lMargemS + 3
            XMargem = lMargemE + 3 'Margem Esquerda

            'Corpo do Formulario  
            ImprimeTexto(dtgDados.Item(dtgDados.CurrentRowIndex, 1), FontTitulo, lMargemE + 10, lMargemE + 110, lMargemS + 50, "E")

            Rel.HasMorePages = False
            lE = Rel
        End With
    End Sub

    Private Sub Relatorio1()
        Dim preview As PrintPreviewDialog
        Dim pd As PrintDocument = New PrintDocument

        Call ZeraVariaveis()

        ' Each preview uses a fresh PrintDocument, so only this handler draws its pages.
        AddHandler pd.PrintPage, AddressOf LoopRelatorio1

        preview = New PrintPreviewDialog
        With preview
            .Document = pd
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            .Text = "Carta de Aniversariante"
            .ShowDialog()
        End With
        ' Both objects are disposed once the modal preview has closed.
        preview.Dispose()
        pd.Dispose()

    End Sub

    Private Sub Relatorio2()
        Dim preview As PrintPreviewDialog
        Dim pd As PrintDocument = New PrintDocument

        Call ZeraVariaveis()

        AddHandler pd.PrintPage, AddressOf LoopRelatorio2

        preview = New PrintPreviewDialog
        With preview
            .Document = pd
            .WindowState = FormWindowState.Maximized
            .PrintPreviewControl.Zoom = 1
            ' Same flow as Relatorio1, but drawn by LoopRelatorio2 as the envelope.
            .Text = "Envelope de Aniversariante"
            .ShowDialog()
        End With
        preview.Dispose()
        pd.Dispose()

    End Sub
End Class
