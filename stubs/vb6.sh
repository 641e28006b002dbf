#!/usr/bin/env bash
# Stands in for the older VB6 programs that the cash screens hand work to (ChamaProgramaVB6 in
# MovimentoCaixaPista and MovimentoFinanceiro). Like them it waits for the request file
# C:\VB5\SGP\VB.NET_VB6.INI ([CAIXA] Nome do Programa, Dados) in the program's working folder,
# takes it (deletes it and answers Retorno_VB6.INI at once), and answers Retorno_VB6_Fim.INI when
# its work is done, with [Outras] gString: $SGP_VB6_GSTRING, empty unless set ("EXCLUSAO
# ESPECIAL|@|" plays a special exclusion). Prints each request it takes; runs until stopped.
# Usage: stubs/vb6.sh [run folder, default ./run]
set -e
cd "${1:-$(dirname "$0")/../run}"
pedido='C:\VB5\SGP\VB.NET_VB6.INI'
while true; do
  if [ -f "$pedido" ]; then
    programa=$(sed -n 's/^Nome do Programa=//p' "$pedido" | tr -d '\r')
    dados=$(sed -n 's/^Dados=//p' "$pedido" | tr -d '\r')
    rm -f "$pedido"
    printf 'OK\r\n' > 'C:\VB5\SGP\Retorno_VB6.INI'
    echo "VB6: $programa $dados"
    printf '[Outras]\r\ngString=%s\r\n' "${SGP_VB6_GSTRING:-}" > 'C:\VB5\SGP\Retorno_VB6_Fim.tmp'
    mv 'C:\VB5\SGP\Retorno_VB6_Fim.tmp' 'C:\VB5\SGP\Retorno_VB6_Fim.INI'
  fi
  sleep 0.2
done
