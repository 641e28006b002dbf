''' <summary>
''' Codes that screens pass to GravaAuditoria (sequence, then operation: 1 opens the screen,
''' 2 includes, 3 alters, 4 excludes, 5 searches, 6 prints, 9 cancels, 10 confirms, 11 closes,
''' 12 to 15 first, previous, next and last record) and to RetiraGString (field numbers of
''' gString).
''' </summary>
Public Enum EnumSistema
    Principal = 1
    Comparativo = 2
End Enum

Public Enum EnumAcaoAuditoria
    AbreTela = 1
    IncluiRegistro = 2
    AlteraRegistro = 3
    ExcluiRegistro = 4
    ConsultaRegistro = 5
    GravaCancela = 9
    FechaTela = 11
    RegistroPrimeiro = 12
    RegistroAnterior = 13
    RegistroProximo = 14
    RegistroUltimo = 15
End Enum

Public Enum eAuditoria
    Acesso = 1
    INCLUIR_diario = 2
    ALTERAR_diario = 3
    EXCLUIR_diario = 4
    CONSULTAR_diario = 5
    CANCELAR_diario = 9
    OK_diario = 10
    PRIMEIRO_diario = 12
    ANTERIOR_diario = 13
    PROXIMO_diario = 14
    ULTIMO_diario = 15
End Enum

Public Enum eAuditoriaAcoes
    Consulta = 1
    FoiConsulta = 5
    Saiu = 11
End Enum

Public Enum ModoMenu
    ROTINA_SISTEMA = 1
End Enum

Public Enum ModoAuditoria
    INCLUIR = 2
    SAIR = 11
End Enum

Public Enum AuditoriaOperacao
    AbrirTela = 1
    Imprimir = 6
    FechdarTela = 11
End Enum

Public Enum EventosAuditoria
    evEntrada = 1
    evImprime = 6
    evSaida = 11
End Enum

Public Class Auditoria
    Public Enum eEvento
        flagAcesso = 1
    End Enum
End Class

''' <summary>Fields of gString: the call's parameter after the operation, and the search
''' kept by BuscaConfiguracaoConsulta.</summary>
Public Enum eParamChamada
    Chamada = 2
End Enum

Public Enum eTipoGravaConsulta
    NomeCol = 1
    Oper = 2
    Valor = 3
End Enum
