#!/usr/bin/env bash
# Stands in for WinRar (C:\Arquivos de programas\WinRar\WinRar.exe), as the program runs it:
#   A <archive> <folder\wildcard>...  EnviaDadosEmail packs the data files it mails;
#   E -Y <archive>                    RecebeDadosEmail unpacks what it received into its working
#                                     folder, without folders, overwriting.
# It packs and unpacks with tar. Names are taken as the program's own file calls take them under
# Mono: a file by its Windows name in the program's folder (the archive); a folder, the folder of
# that name there (the data folder's links that start.sh makes), found and searched without regard
# to case as on Windows. Mono starts it in a working folder C:\a\b\ as <program's folder>/C:/a/b\
# (start.sh's C:): what it unpacks there is written as the program reads it, C:\a\b\<file> there.
set -e
aqui=$(pwd -P) prefixo=
if [[ $aqui == */C:/* ]]; then
  prefixo=C:${aqui##*/C:}
  prefixo=${prefixo//\//\\}
  prefixo=${prefixo%\\}\\
  cd "${aqui%/C:/*}"
fi
comando=$1
shift
while [[ $1 == -* ]]; do shift; done
arquivo=$1
shift
case $comando in
  [Aa])
    for nome; do
      pasta=${nome%\\*}\\
      pasta=$(find . -maxdepth 1 -iname "${pasta//\\/\\\\}" -print -quit)
      [ -n "$pasta" ] || continue
      find "$pasta/" -maxdepth 1 -type f -iname "${nome##*\\}" -printf '%f\0' |
        xargs -0r tar -rf "$arquivo" --force-local -C "$pasta/" --
    done ;;
  [Ee])
    saida=$(mktemp -d)
    trap 'rm -rf "$saida"' EXIT
    tar -xf "$arquivo" --force-local -C "$saida"
    for extraido in "$saida"/*; do
      mv -f "$extraido" "$prefixo${extraido##*/}"
    done ;;
esac
