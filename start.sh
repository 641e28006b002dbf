#!/usr/bin/env bash
# Starts the program (bin/sgp_cadastro.exe, built by test.sh) in a run folder, preparing the
# folder first: its settings, its databases and the stand-ins for the programs and servers it
# talks to (stubs/). What the folder already holds is kept; delete the folder to start afresh.
# The program needs a display (DISPLAY, or run this under xvfb-run) and, for the mail stand-in's
# ports 587 and 110, root. The system's menu is played by stubs/menu.sh.
# Usage: ./start.sh [-p] [run folder, default ./run]     -p: prepare the folder only
set -eo pipefail
raiz=$(cd "$(dirname "$0")" && pwd)
if [ "$1" = -p ]; then prepara=1; shift; fi
mkdir -p "${1:-$raiz/run}"
pasta=$(cd "${1:-$raiz/run}" && pwd)/
cd "$pasta"

# The settings, under the name the program reads in its working folder, and a folder C: of links
# to the folders of /, so that "C:" & a folder of the settings is that folder (a link C: to / in
# a folder of before is replaced).
ini='c:\Bradeza.Net\Sgp.ini'
[ -f "$ini" ] || sed "s|{PASTA}|$pasta|g" "$raiz/db/Sgp.ini" > "$ini"
[ -f 'c:\CheqPosto.ini' ] || printf '[LOCAL]\r\nNome do Banco de Dados=localhost\r\n' > 'c:\CheqPosto.ini'
[ ! -L C: ] || rm C:
mkdir -p C:
for topo in /*; do ln -sfn "$topo" "C:$topo"; done
valor() { sed -n "/^\[$1\]/I,/^\[/s/^$2=//p" "$ini" | tr -d '\r'; }
dados=$(valor LOCAL 'Diretorio BD')
ln -sfn . "$dados"
ln -sfn . "C:$dados"
# The settings also under the name the backup copies them by.
ln -sfn "$ini" 'C:\Bradeza.Net\sgp.ini'

# The databases, as the OLE DB stand-in opens them: catalog <name> is the file <name>.db here.
banco() {
  local arquivo=$1
  shift
  [ -f "$arquivo" ] || { cat "$@" | sqlite3 -bail "$arquivo.tmp" && mv "$arquivo.tmp" "$arquivo"; }
}
interno=$(valor LOCAL 'Nome Interno BD')
principal=sgp_data$interno
[ "$interno" = sgp_data ] && principal=sgp_data
esquema=$(ls "$raiz"/db/*.sql | grep -v '/comunica\.sql$')
banco "$principal.db" $esquema
banco sgp_comunica.db "$raiz/db/comunica.sql"
# Other SGP databases, of the same schema: the cloud's (cConexaoNuvem) and a pump island's (the
# catalog that a ConexaoBdPista row names for ImportaDadosPista).
banco "sgp_nuvem$interno.db" $esquema
banco sgp_pista.db $esquema
# Other programs' databases, with what the program reads of them.
banco CheqPosto_Data.db "$raiz/stubs/bancos/CheqPosto_Data.sql"
banco TefBradeza.db "$raiz/stubs/bancos/TefBradeza.sql"
# The mobile database over ODBC: unixODBC finds the driver that cConexaoAzureMobile's string
# names in odbcinst.ini here (ODBCSYSINI); it is Debian's SQLite driver, which opens the file its
# Database names in the working folder and ignores the server.
banco mobile "$raiz/stubs/bancos/mobile.sql"
printf '[SQL Server Native Client 10.0]\nDriver=%s\n' "$(ls /usr/lib/*/odbc/libsqlite3odbc.so | head -1)" > odbcinst.ini

# Blank skins of the notices (TaskBarNotifier), read under these names in the working folder: a
# 24-bit bitmap <file> <width> <height> <grey level>.
le32() { printf "$(printf '\\x%02x\\x%02x\\x%02x\\x%02x' $(($1 & 255)) $(($1 >> 8 & 255)) $(($1 >> 16 & 255)) $(($1 >> 24 & 255)))"; }
bitmap() {
  local dados=$((($2 * 3 + 3) / 4 * 4 * $3))
  { printf BM; le32 $((54 + dados)); le32 0; le32 54; le32 40; le32 "$2"; le32 "$3"; printf '\x01\x00\x18\x00'
    le32 0; le32 $dados; le32 2835; le32 2835; le32 0; le32 0; head -c $dados /dev/zero | tr '\0' "\\$(printf %o "$4")"; } > "$1"
}
[ -f 'C:\Bradeza.Net\Sgp\skin3.bmp' ] || bitmap 'C:\Bradeza.Net\Sgp\skin3.bmp' 300 150 96
[ -f 'C:\Bradeza.Net\Sgp\close.bmp' ] || bitmap 'C:\Bradeza.Net\Sgp\close.bmp' 16 16 192
# and of the calendar's day marks (bradeza_calendario), read from the data folder.
for dia in vermelho azul inicial final; do
  [ -f "\vb5\sgp\icons\dia_$dia.bmp" ] || bitmap "\vb5\sgp\icons\dia_$dia.bmp" 16 16 255
done

# The programs the code runs by their Windows names, stand-ins of stubs/: Mono looks for the name
# in the working folder, then runs it as C:/<its folders>/<name> (backslashes turned to slashes
# but a last one); and the data folder so under C:, where Mono starts RecebeDadosEmail's WinRar.
for programa in 'Arquivos de programas\WinRar\WinRar.exe=winrar.sh' 'Bradeza\cEmail\cEmail.exe=cemail.sh'; do
  nome=${programa%=*}
  mkdir -p "C:/$(dirname "${nome//\\//}")"
  ln -sfn "$raiz/stubs/${programa#*=}" "C:/${nome//\\//}"
  ln -sfn "$raiz/stubs/${programa#*=}" "C:\\$nome"
done
dadosC=${dados%\\}
mkdir -p "C:${dadosC//\\//}\\"

# The names of the servers the code names, pointed at the stand-ins (stubs/hosts).
cat /etc/hosts "$raiz/stubs/hosts" > hosts

export SGP_DADOS=$pasta LANG=pt_BR.UTF-8 ODBCSYSINI=$pasta
[ -z "$prepara" ] || exit 0

# The stand-ins for the mail servers, the VB6 programs and the pump automation, ended with the
# program.
mono "$raiz/bin/correio.exe" correio > correio.log 2>&1 &
correio=$!
"$raiz/stubs/vb6.sh" "$pasta" &
vb6=$!
"$raiz/stubs/automacao.sh" "$pasta" "$principal.db" &
automacao=$!
trap 'kill $correio $vb6 $automacao 2>/dev/null' EXIT
until grep -q pronto correio.log; do
  kill -0 $correio 2>/dev/null || { cat correio.log >&2; exit 1; }
  sleep 0.2
done

# The program, seeing the hosts file above as its /etc/hosts.
opcoes=--mount
[ "$(id -u)" = 0 ] || opcoes="--mount --map-root-user"
unshare $opcoes sh -c 'mount --bind hosts /etc/hosts && exec mono "$0"' "$raiz/bin/sgp_cadastro.exe"
