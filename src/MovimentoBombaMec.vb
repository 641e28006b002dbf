''' <summary>
''' The readings of the mechanical pumps' totalizers (table Movimento_Bomba_Mec), kept beside the
''' electronic ones: the screen of MovimentoBomba on its own table, which posts nothing to the cash.
''' </summary>
Friend Class MovimentoBombaMec
    Inherits MovimentoBomba

    Protected Overrides Sub InicializaVariaveis()
        Name = "MovimentoBombaMec"
        Text = "Movimento de Bomba Mecânica"
        MovBomba.NomeTabela = "Movimento_Bomba_Mec"
    End Sub

End Class
