#!/usr/bin/env bash
# Stands in for the pump automation program (a host program; Sgp.ini [CUPOM FISCAL] Marca da
# Automacao names its brand), which answers the requests that MovAlteraPrecoAutomacao writes to
# the table SolicitacaoFuncaoAutomacao of the program's database. A request is new while its
# times are 00:00:00 (stored empty, or on SQL Server's base date). Like that program, this takes
# each new request into analysis (Hora da Analise, Mensagem), then approves it (Hora da Aprovacao,
# Mensagem), which the screen waits for and reads back. No pump is here: a totalizer reading
# leaves EncerranteAtual as it is, and a new price reaches no pump. A request the screen gave up
# on (Hora do Cancelamento AC) is left. Prints each request it takes; runs until stopped. It works
# on the SQLite file of the catalog, in the run folder.
# Usage: stubs/automacao.sh [run folder, default ./run] [database file, default sgp_data.db]
set -e
cd "${1:-$(dirname "$0")/../run}"
banco=${2:-sgp_data.db}
zero="'1900-01-01 00:00:00'"
agora="strftime('1900-01-01 %H:%M:%S', 'now', 'localtime')"
nada() { echo "coalesce([Hora $1], $zero) = $zero"; }
while true; do
  sqlite3 -cmd '.timeout 10000' "$banco" "BEGIN IMMEDIATE;
    UPDATE SolicitacaoFuncaoAutomacao SET [Hora da Aprovacao] = $agora, Mensagem = 'Solicitação aprovada.'
     WHERE NOT $(nada 'da Analise') AND $(nada 'da Aprovacao') AND $(nada 'do Cancelamento Host') AND $(nada 'do Cancelamento AC');
    SELECT 'Automação: ' || NSU || ' ' || [Tipo de Operacao] || ' ' || Texto FROM SolicitacaoFuncaoAutomacao
     WHERE $(nada 'da Analise') AND $(nada 'do Cancelamento AC');
    UPDATE SolicitacaoFuncaoAutomacao SET [Hora da Analise] = $agora, Mensagem = 'Solicitação em análise.'
     WHERE $(nada 'da Analise') AND $(nada 'do Cancelamento AC');
    COMMIT;" || true
  sleep 0.3
done
