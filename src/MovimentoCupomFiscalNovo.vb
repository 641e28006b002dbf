''' <summary>
''' Form that logs an audit entry when it loads and shows fixed sample text in the coupon box;
''' closing logs a second entry and the remaining routines do nothing or return zero.
''' </summary>
Public Class MovimentoCupomFiscalNovo

    Private Sub MovimentoCupomFiscalNovo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'atribui formato de cursos
        Cursor.Current = Cursors.Arrow
        '
        GravaAuditoria(1, Me.Name, 1, "") ' Grava Auditoria
        '
        txtCupom.Text = "TESTE" & Chr(10)
        txtCupom.Text = txtCupom.Text & "NUMERO DO CUPOM  234234" & Chr(10)


    End Sub

    ''' <summary>
    ''' Logs an audit entry with code 11, while Load logs code 1.
    ''' </summary>
    Private Sub Finaliza()
        '
        GravaAuditoria(1, Me.Name, 11, "") ' Grava Auditoria

    End Sub

    Private Sub LimpaTela()



    End Sub
    Public Function ValidaCampos() As Short

        ' Returns 0 on every call, since no field is read.
        ValidaCampos = 0


    End Function
End Class
