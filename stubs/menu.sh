#!/usr/bin/env bash
# Stands in for the system's menu, another program: it asks the running sgp_cadastro for a screen
# by writing the request file sgp_cadastro.ini into the run folder ("C:" & Diretorio Aplicativo),
# with the company, user and release sections the menu writes. "Finaliza SGP" asks it to end.
# Usage: stubs/menu.sh <screen name | "Finaliza SGP"> [run folder, default ./run]
set -e
pasta=${2:-$(dirname "$0")/../run}
hoje=$(date +%d/%m/%Y)
if [ "$1" = "Finaliza SGP" ]; then
  printf '[Tipo de Operacao]\r\nTipo de Operacao=Finaliza SGP\r\n' > "$pasta/sgp_cadastro.tmp"
else
  cat > "$pasta/sgp_cadastro.tmp" <<FIM
[Programa]
Programa=$1
[Empresa]
Empresa=${SGP_EMPRESA:-1}
NomeEmpresa=POSTO
CidadeEmpresa=CIDADE
EmpresaGlobal=1
[Usuario]
Usuario=${SGP_USUARIO:-1}
NomeUsuario=ADMINISTRADOR
NivelAcessoUsuario=${SGP_NIVEL:-5}
UsuarioGlobal=1
[Outras]
DataDef=$hoje
FlagLmc=0
ImpressoraMatricial=False
CaixaUnificado=False
InternetBandaLarga=True
[ContaBancaria]
ContaBancaria=
NomeContaBancaria=
[Liberacao]
EmpresaInicial=1
EmpresaFinal=1
DataInicial=$hoje
DataFinal=$hoje
PeriodoInicial=1
PeriodoFinal=9
[Automacao]
Automacao=False
[String]
String de Chamada=${SGP_CHAMADA:-}
FIM
fi
mv "$pasta/sgp_cadastro.tmp" "$pasta/sgp_cadastro.ini"
