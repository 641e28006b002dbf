' Stands in for the fiscal printer library Bematech.Fiscal.ECF (a device): the members the program
' calls. What the printer would print is appended to ImpressoraFiscal.txt in the working folder;
' its coupon counter (COO) is the number of documents opened there, and a file that cannot be
' written fails as the printer does, with a FiscalException.
Namespace Bematech.Fiscal.ECF

    Public Enum TipoOperacao
        Desconto
    End Enum

    Public Enum TipoAcrescimoDesconto
        Valor
        Percentual
    End Enum

    Public Class FiscalException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub
    End Class

    ''' <summary>A part of the printer's interface; it prints through its printer.</summary>
    Public MustInherit Class ParteImpressora
        Friend lImpressora As ImpressoraFiscal
    End Class

    Public Class ImpressoraFiscal

        Friend Const ArquivoImpressao As String = "ImpressoraFiscal.txt"
        ''' <summary>Items sold in the open coupon, and the description the next item prints with.</summary>
        Friend lItens As Integer
        Friend lDescricaoItem As String = ""

        Public ReadOnly Property Cupom As Cupom
        Public ReadOnly Property Informacao As Informacoes
        Public ReadOnly Property Inicializacao As Inicializacao
        Public ReadOnly Property OperacaoNaoFiscal As OperacaoNaoFiscal
        Public Property NomePorta As String

        Private Sub New()
            Cupom = New Cupom With {.lImpressora = Me}
            Informacao = New Informacoes With {.lImpressora = Me}
            Inicializacao = New Inicializacao With {.lImpressora = Me}
            OperacaoNaoFiscal = New OperacaoNaoFiscal With {.lImpressora = Me}
            OperacaoNaoFiscal.Relatorio.lImpressora = Me
        End Sub

        Public Shared Function Construir() As ImpressoraFiscal
            Return New ImpressoraFiscal
        End Function

        ''' <summary>
        ''' In this stub opening the port does nothing, because output goes to a file. The real
        ''' library opens the communication port to the printer.
        ''' </summary>
        Public Sub AbrirPorta()
        End Sub

        Public Sub FecharPorta()
        End Sub

        Friend Sub Imprime(ByVal pTexto As String, Optional ByVal pFimLinha As String = vbCrLf)
            Try
                System.IO.File.AppendAllText(ArquivoImpressao, pTexto & pFimLinha)
            Catch ex As Exception
                Throw New FiscalException("Impressora fiscal não responde: " & ex.Message, ex)
            End Try
        End Sub

        ''' <summary>Opens a document under the next COO.</summary>
        Friend Sub AbreDocumento(ByVal pTitulo As String)
            Imprime("COO:" & Format(Informacao.NumeroCupom + 1, "000000") & " " & pTitulo & " " & Format(Now, "dd/MM/yyyy HH:mm:ss"))
        End Sub

    End Class

    Public Class Informacoes
        Inherits ParteImpressora

        ''' <summary>The COO of the last document opened.</summary>
        Public ReadOnly Property NumeroCupom As Integer
            Get
                If Not System.IO.File.Exists(ImpressoraFiscal.ArquivoImpressao) Then Return 0
                Return System.Linq.Enumerable.Count(System.IO.File.ReadLines(ImpressoraFiscal.ArquivoImpressao), Function(l) l.StartsWith("COO:"))
            End Get
        End Property

        Public ReadOnly Property NumeroUltimoItemVendido As Integer
            Get
                Return lImpressora.lItens
            End Get
        End Property

        ''' <summary>
        ''' In this stub the time comes from the computer's clock, not from the printer's clock as
        ''' it does in the real library.
        ''' </summary>
        Public ReadOnly Property DataHoraAtual As Date
            Get
                Return Now
            End Get
        End Property

        Public Class Aliquota
            Public Enum TipoAliquota
                ICMS
            End Enum
        End Class

    End Class

    Public Class Cupom
        Inherits ParteImpressora

        Public Sub Abrir()
            lImpressora.AbreDocumento("CUPOM FISCAL")
            lImpressora.lItens = 0
        End Sub

        Public Sub AumentarDescricaoItem(ByVal pDescricao As String)
            lImpressora.lDescricaoItem = pDescricao
        End Sub

        Public Sub Vender(ByVal pCodigo As String, ByVal pDescricao As String, ByVal pAliquota As String, ByVal pQuantidade As Decimal, ByVal pValorUnitario As Decimal)
            If lImpressora.lDescricaoItem <> "" Then pDescricao = lImpressora.lDescricaoItem
            lImpressora.Imprime(Format(lImpressora.lItens + 1, "000") & " " & pCodigo & " " & pDescricao & " " & pAliquota & " " & pQuantidade & " x " & Format(pValorUnitario, "0.00"))
            lImpressora.lItens += 1
            lImpressora.lDescricaoItem = ""
        End Sub

        Public Sub IniciarFechamento(ByVal pOperacao As TipoOperacao, ByVal pTipo As TipoAcrescimoDesconto, ByVal pValor As Decimal)
            lImpressora.Imprime(pOperacao.ToString & " " & pTipo.ToString & " " & Format(pValor, "0.00"))
        End Sub

        Public Sub EfetuarPagamento(ByVal pFormaPagamento As String, ByVal pValor As Decimal, ByVal pMensagem As String)
            lImpressora.Imprime(pFormaPagamento & " " & Format(pValor, "0.00") & " " & pMensagem)
        End Sub

        Public Sub TerminarFechamento()
            lImpressora.Imprime("FIM DO CUPOM FISCAL")
        End Sub

        Public Sub Cancelar()
            lImpressora.Imprime("CUPOM FISCAL CANCELADO")
        End Sub

    End Class

    Public Class Inicializacao
        Inherits ParteImpressora

        Public Sub ProgramarAliquota(ByVal pValor As Decimal, ByVal pTipo As Informacoes.Aliquota.TipoAliquota)
            lImpressora.Imprime("ALIQUOTA " & pTipo.ToString & " " & Format(pValor, "0.00") & " PROGRAMADA")
        End Sub

    End Class

    Public Class OperacaoNaoFiscal
        Inherits ParteImpressora

        Public ReadOnly Property Relatorio As New RelatorioGerencial

        Public Sub AbrirGerencial(ByVal pIndice As Integer)
            lImpressora.AbreDocumento("RELATORIO GERENCIAL " & pIndice)
        End Sub

    End Class

    Public Class RelatorioGerencial
        Inherits ParteImpressora

        ''' <summary>The text prints as given; the program ends its lines itself.</summary>
        Public Sub Imprimir(ByVal pTexto As String)
            lImpressora.Imprime(pTexto, "")
        End Sub

        Public Sub Fechar()
            lImpressora.Imprime("FIM DO RELATORIO GERENCIAL")
        End Sub

    End Class

End Namespace
