Namespace CadastroDLL

    ''' <summary>Where each field is printed on a company's cheque (table Configuracao_Cheque), one
    ''' row for the loose sheet (TipoCheque 1) and one for the continuous form (2): top and left
    ''' margins of the value, the two lines of the value in words, payee, city, day, month and
    ''' year.</summary>
    Public Class cConfiguracaoCheque
        Inherits cTabela

        Property Empresa As Short
        <Coluna("Tipo do Cheque")> Property TipoCheque As Short
        <Coluna("Valor Superior")> Property ValorSuperior As Decimal
        <Coluna("Valor Esquerda")> Property ValorEsquerda As Decimal
        <Coluna("Extenso 1 Superior")> Property Extenso1Superior As Decimal
        <Coluna("Extenso 1 Esquerda")> Property Extenso1Esquerda As Decimal
        <Coluna("Extenso 2 Superior")> Property Extenso2Superior As Decimal
        <Coluna("Extenso 2 Esquerda")> Property Extenso2Esquerda As Decimal
        <Coluna("Favorecido Superior")> Property FavorecidoSuperior As Decimal
        <Coluna("Favorecido Esquerda")> Property FavorecidoEsquerda As Decimal
        <Coluna("Cidade Superior")> Property CidadeSuperior As Decimal
        <Coluna("Cidade Esquerda")> Property CidadeEsquerda As Decimal
        <Coluna("Dia Superior")> Property DiaSuperior As Decimal
        <Coluna("Dia Esquerda")> Property DiaEsquerda As Decimal
        <Coluna("Mes Superior")> Property MesSuperior As Decimal
        <Coluna("Mes Esquerda")> Property MesEsquerda As Decimal
        <Coluna("Ano Superior")> Property AnoSuperior As Decimal
        <Coluna("Ano Esquerda")> Property AnoEsquerda As Decimal

        Sub New()
            MyBase.New("Configuracao_Cheque", "Empresa", "Tipo do Cheque")
        End Sub

    End Class

End Namespace
