''' <summary>The system's own tables: programs and users' menus, the company configuration and
''' the named settings, the city table.</summary>
Public Class SistemaTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so Ambiente.Prepara runs before
    ''' every test method here.
    ''' </summary>
    Public Sub New()
        Ambiente.Prepara()
    End Sub

    ''' <summary>
    ''' Uses the disk name as the internal name as well, with Configuravel "S" and an empty
    ''' Observacao; nothing reaches the table until the caller runs Incluir.
    ''' </summary>
    Private Function NovoPrograma(ByVal pCodigo As Short, ByVal pDisco As String, ByVal pMenu As String, ByVal pTipo As String) As CadastroDLL.cPrograma
        Return New CadastroDLL.cPrograma With {.Codigo = pCodigo, .NomenoDisco = pDisco, .NomeparaMenu = pMenu, .NomeInterno = pDisco,
                                               .Tipo = pTipo, .Configuravel = "S", .Observacao = ""}
    End Function

    <Fact>
    Public Sub ProgramaPorNomeNoDiscoCodigoETipoEMenu()
        ' The two programs share the menu name "Caixa de Teste" and differ only by type, so any
        ' lookup by menu name has to filter by type to pick one.
        Assert.True(NovoPrograma(32701, "sis_caixa", "Caixa de Teste", "MO").Incluir())
        Assert.True(NovoPrograma(32700, "sis_relatorio", "Caixa de Teste", "RE").Incluir())
        Dim lPrograma As New CadastroDLL.cPrograma
        ' Expects one more than the highest code rather than the last one inserted: 32701 + 1 =
        ' 32702, although 32700 went in after it. This holds only while no higher code is already
        ' in the table.
        Assert.Equal(32702S, lPrograma.ProximoCodigo())
        Assert.True(lPrograma.LocalizarCodigo(32700))
        Assert.Equal("sis_relatorio", lPrograma.NomenoDisco)
        ' Under MO the shared menu name resolves to 32701, not to the RE row 32700.
        Assert.True(lPrograma.LocalizarNomeMenu("Caixa de Teste", "MO"))
        Assert.Equal(32701S, lPrograma.Codigo)
        ' LocalizarTipoNome takes the type first and the menu name second, the reverse of
        ' LocalizarNomeMenu.
        Assert.True(lPrograma.LocalizarTipoNome("RE", "Caixa de Teste"))
        Assert.Equal("sis_relatorio", lPrograma.NomenoDisco)
        Assert.False(lPrograma.LocalizarTipoNome("CA", "Caixa de Teste"))
        ' A change is written over the row of the disk name the screen held, so the name itself can change.
        lPrograma.NomenoDisco = "sis_relatorio2"
        ' Alterar is given the old disk name as its key, so the row is found before the new
        ' NomenoDisco is written over it.
        Assert.True(lPrograma.Alterar("sis_relatorio"))
        ' A fresh instance confirms that the old key is gone without relying on what lPrograma
        ' still holds.
        Assert.False(New CadastroDLL.cPrograma().LocalizarNomeDisco("sis_relatorio"))
        Assert.True(lPrograma.LocalizarNomeDisco("sis_relatorio2"))
        ' The rename keeps the code, 32700.
        Assert.Equal(32700S, lPrograma.Codigo)
        Assert.True(lPrograma.Excluir("sis_relatorio2"))
        Assert.False(lPrograma.LocalizarCodigo(32700))
    End Sub

    <Fact>
    Public Sub MenuDoUsuarioEOModeloDeOutroUsuario()
        Dim lMenu As New CadastroDLL.cMenu
        ' This precondition shows user 901 has no menu entry before the loop adds one.
        Assert.False(lMenu.ExisteProgramaUsuario(901, "CA", "Bancos"))
        For Each lEntrada As String() In {New String() {"CA", "Bancos"}, New String() {"MO", "Caixa"}}
            Call New CadastroDLL.cMenu With {.Usuario = 901, .Tipo = lEntrada(0), .Menu = lEntrada(1), .Disco = "d", .Interno = "i"}.Incluir()
        Next
        Assert.True(lMenu.ExisteProgramaUsuario(901, "CA", "Bancos"))
        ' An entry matches only on user, type and menu together: "Bancos" exists for 901 only
        ' under CA.
        Assert.False(lMenu.ExisteProgramaUsuario(901, "MO", "Bancos"))
        ' Copies the menu of model user 901 to user 902; the count query below shows both entries
        ' were copied.
        Assert.True(lMenu.CriaMenuUsuario(901, 902))
        Assert.Equal(2, Ambiente.Consulta("SELECT COUNT(1) FROM Menu WHERE Usuario = 902").Rows(0)(0))
        ' A model user with no menu gives nothing to copy.
        Assert.False(lMenu.CriaMenuUsuario(903, 904))
        ' Deleting the copy for 902 leaves the model user's row in place, as the next two asserts
        ' show.
        Assert.True(lMenu.Excluir(902S, "CA", "Bancos"))
        Assert.False(lMenu.ExisteProgramaUsuario(902, "CA", "Bancos"))
        Assert.True(lMenu.ExisteProgramaUsuario(901, "CA", "Bancos"))
    End Sub

    <Fact>
    Public Sub ConfiguracaoDiversaPorEmpresaENome()
        Dim lConfiguracao As New CadastroDLL.cConfiguracaoDiversa With {.Empresa = 901, .Nome = "Contador de Nota de Abastecimento",
                                                                          .CampoUtilizado = "Codigo", .Data = CDate("00:00:00"), .Hora = CDate("00:00:00"), .Codigo = 41, .Texto = ""}
        Assert.True(lConfiguracao.Incluir())
        ' The same name under company 902 shows that the key is company plus name.
        Call New CadastroDLL.cConfiguracaoDiversa With {.Empresa = 902, .Nome = "Contador de Nota de Abastecimento", .Codigo = 7, .Texto = ""}.Incluir()
        Call New CadastroDLL.cConfiguracaoDiversa With {.Empresa = 901, .Nome = "Prioriza Segurança", .Verdadeiro = True, .Texto = ""}.Incluir()
        Dim lLida As New CadastroDLL.cConfiguracaoDiversa
        Assert.True(lLida.LocalizarCodigo(901S, "Prioriza Segurança"))
        Assert.True(lLida.Verdadeiro)
        ' Company 902 never received "Prioriza Segurança", so the name alone does not match.
        Assert.False(lLida.LocalizarCodigo(902S, "Prioriza Segurança"))
        ' The note counter: read, add one, write back under the same company and name.
        Assert.True(lLida.LocalizarCodigo(901S, "Contador de Nota de Abastecimento"))
        lLida.Codigo += 1
        Assert.True(lLida.Alterar(901S, "Contador de Nota de Abastecimento"))
        Assert.True(lLida.LocalizarCodigo(901S, "Contador de Nota de Abastecimento"))
        ' 41 + 1 = 42 for company 901, while company 902's counter keeps its own 7.
        Assert.Equal(42, lLida.Codigo)
        Assert.True(lLida.LocalizarCodigo(902S, "Contador de Nota de Abastecimento"))
        Assert.Equal(7, lLida.Codigo)
    End Sub

    <Fact>
    Public Sub ConfiguracaoDaEmpresaGuardaHorasEOpcoes()
        ' OutrasConfiguracoes is five "N" followed by fifteen spaces; the read-back below checks
        ' that the padding survives the round trip.
        Dim lConfiguracao As New CadastroDLL.cConfiguracao With {.Empresa = 901, .QuantidadePeriodos = 3, .QuantidadeBico = 6, .QuantidadeIlha = 1,
                                                                  .OutrasConfiguracoes = "NNNNN               ", .NomeclaturaCaixa = "", .MensagemCobranca = "",
                                                                  .HoraFechamento1 = CDate("00:00:00"), .HoraFechamento2 = CDate("14:30:00")}
        Assert.True(lConfiguracao.Incluir())
        lConfiguracao.CustoDuplicata = 2.5D
        lConfiguracao.InverteEncerrantenaPlanilha = True
        ' The fields set after Incluir reach the table only through Alterar, which is keyed by
        ' company 901.
        Assert.True(lConfiguracao.Alterar(901S))
        Dim lLida As New CadastroDLL.cConfiguracao
        Assert.False(lLida.LocalizarCodigo(902S))
        Assert.True(lLida.LocalizarCodigo(901S))
        Assert.Equal(2.5D, lLida.CustoDuplicata)
        Assert.True(lLida.InverteEncerrantenaPlanilha)
        Assert.Equal("NNNNN               ", lLida.OutrasConfiguracoes)
        ' cadastro_configuracao reads midnight as "no closing time".
        Assert.True(lLida.HoraFechamento1 = "00:00:00")
        ' Only the time of day is compared, so the date part stored with the closing hour does not
        ' matter.
        Assert.Equal(New TimeSpan(14, 30, 0), lLida.HoraFechamento2.TimeOfDay)
    End Sub

    <Fact>
    Public Sub CidadePorEstadoENome()
        ' The same city name in two states, so LocalizarNome has to filter by UF.
        Call New CadastroDLL.cCidadeIBGE With {.Codigo = "5208707", .Nome = "Cidade Teste", .UF = "GO"}.Incluir()
        Call New CadastroDLL.cCidadeIBGE With {.Codigo = "3100009", .Nome = "Cidade Teste", .UF = "MG"}.Incluir()
        Dim lCidade As New CadastroDLL.cCidadeIBGE
        Assert.True(lCidade.LocalizarNome("MG", "Cidade Teste"))
        ' The MG row is returned, not the GO row with the same name.
        Assert.Equal("3100009", lCidade.Codigo)
        Assert.False(lCidade.LocalizarNome("SP", "Cidade Teste"))
    End Sub

End Class
