''' <summary>The state registration check of the customer and supplier screens (ChecaInscrE), with
''' the published examples of each state's check-digit rule.</summary>
Public Class InscricaoEstadualTests

    ''' <summary>
    ''' xUnit builds a new instance of the test class for each case, so each case gets its own
    ''' validator and none carries state into another.
    ''' </summary>
    Private ReadOnly mValida As New cValidaInscricaoEstadual

    ''' <summary>
    ''' The registrations go in as a user types them, with dots, dashes, slashes and SP's leading P-
    ''' left in, so ChecaInscrE has to accept that punctuation; the last row shows that ISENTO
    ''' passes and that the state is matched whatever its case.
    ''' </summary>
    <Theory>
    <InlineData("SP", "110.042.490.114")>
    <InlineData("SP", "P-01100424.3/002")>
    <InlineData("AC", "01.004.823/001-12")>
    <InlineData("DF", "07.300.001/001-09")>
    <InlineData("AL", "240000048")>
    <InlineData("RN", "20.0.040.040-0")>
    <InlineData("AP", "030123459")>
    <InlineData("BA", "123456-63")>
    <InlineData("BA", "612345-57")>
    <InlineData("BA", "1000003-06")>
    <InlineData("GO", "10.987.654-7")>
    <InlineData("MT", "0013000001-9")>
    <InlineData("MG", "062.307.904/0081")>
    <InlineData("PR", "123.45678-50")>
    <InlineData("PE", "0321418-40")>
    <InlineData("PE", "18.1.001.0000004-9")>
    <InlineData("RJ", "99.999.99-3")>
    <InlineData("RS", "224/3658792")>
    <InlineData("RO", "101.62521-3")>
    <InlineData("RO", "0000000062521-3")>
    <InlineData("RR", "24006628-1")>
    <InlineData("TO", "29010227836")>
    <InlineData("CE", "06000001-5")>
    <InlineData("go", "ISENTO")>
    Public Sub AceitaInscricaoValidaDeCadaRegra(ByVal pUF As String, ByVal pInscricao As String)
        Assert.True(mValida.ChecaInscrE(pUF, pInscricao))
    End Sub

    ''' <summary>
    ''' Most rejects are an accepted example with one digit changed, such as SP's last 4 made 5 or
    ''' BA's 63 made 73; RJ's gains a digit, and an empty registration or an empty state also gives
    ''' False.
    ''' </summary>
    <Theory>
    <InlineData("SP", "110.042.490.115")>
    <InlineData("SP", "110.042.491.114")>
    <InlineData("MG", "062.307.904/0082")>
    <InlineData("BA", "123456-73")>
    <InlineData("AP", "030123458")>
    <InlineData("RR", "24006628-2")>
    <InlineData("PE", "18.1.001.0000004-8")>
    <InlineData("MS", "18.040.538-3")>
    <InlineData("TO", "29050227836")>
    <InlineData("RJ", "99.999.99-30")>
    <InlineData("GO", "")>
    <InlineData("", "10.987.654-7")>
    Public Sub RecusaDigitoPrefixoOuTamanhoErrado(ByVal pUF As String, ByVal pInscricao As String)
        Assert.False(mValida.ChecaInscrE(pUF, pInscricao))
    End Sub

    <Fact>
    Public Sub RestoUmDeGoiasDaUmSoNaFaixaEspecial()
        ' 10.103.105: remainder 1 gives check digit 1 inside 10103105-10119997 and 0 outside it.
        Assert.True(mValida.ChecaInscrE("GO", "10.103.105-1"))
        Assert.False(mValida.ChecaInscrE("GO", "10.103.105-0"))
        Assert.True(mValida.ChecaInscrE("GO", "10.120.003-0"))
        Assert.False(mValida.ChecaInscrE("GO", "10.120.003-1"))
        ' 11.094.402 takes either digit.
        Assert.True(mValida.ChecaInscrE("GO", "11.094.402-0"))
        Assert.True(mValida.ChecaInscrE("GO", "11.094.402-1"))
    End Sub

End Class
