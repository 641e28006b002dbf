#!/usr/bin/env bash
# Stands in for the outside mailer C:\Bradeza\cEmail\cEmail.exe that EnviaEmail runs: it sends the
# message that EnviaEmail writes to C:\EnviaEmail.Ini in the working folder ([DADOS DO EMAIL]
# Remetente, Destinatario, Titulo, Mensagem and its lines up to Arquivo Anexo, the file to attach
# by its Windows name, a file of the working folder as the program names it) over SMTP to the mail
# server of this machine (localhost:587), as a MIME message with the file in base64, laid out as
# cRecebeEmail reads a data mail. Exits non-zero when the server refuses it.
set -e
ini='C:\EnviaEmail.Ini'
valor() { sed -n "s/^$1=//p" "$ini" | tr -d '\r'; }
remetente=$(valor Remetente) destinatario=$(valor Destinatario) anexo=$(valor 'Arquivo Anexo')
exec 3<>/dev/tcp/localhost/587
# The server's reply (the last line of one of several lines); one not of 2xx or 3xx ends the send.
resposta() {
  local linha
  while IFS= read -r -u 3 linha; do
    [ "${linha:3:1}" = - ] && continue
    [[ $linha == [23]* ]] && return
    echo "${linha%$'\r'}" >&2
    exit 1
  done
  exit 1
}
comando() { printf '%s\r\n' "$1" >&3; resposta; }
resposta
comando 'EHLO localhost'
comando "MAIL FROM:<$remetente>"
comando "RCPT TO:<$destinatario>"
comando DATA
separador=----=_NextPart_000_0001
{
  printf '%s\n' "From: <$remetente>" "To: <$destinatario>" "Subject: $(valor Titulo)" \
    "Date: $(LC_ALL=C date '+%-d %b %Y %H:%M:%S %z')" 'MIME-Version: 1.0' \
    'Content-Type: multipart/mixed;' "	boundary=\"$separador\"" '' "--$separador" \
    'Content-Type: text/plain; charset="utf-8"' 'Content-Transfer-Encoding: 8bit' ''
  sed -n '/^Mensagem=/,/^Arquivo Anexo=/{/^Arquivo Anexo=/!p}' "$ini" | sed 's/^Mensagem=//' | tr -d '\r'
  if [ -n "$anexo" ]; then
    printf '%s\n' '' "--$separador" 'Content-Type: application/octet-stream;' "	name=\"${anexo##*\\}\"" \
      'Content-Transfer-Encoding: base64' 'Content-Disposition: attachment;' "	filename=\"${anexo##*\\}\"" ''
    base64 -w 76 "$anexo"
  fi
  printf '%s\n' '' "--$separador--"
} | sed 's/^\./../; s/$/\r/' >&3
comando .
comando QUIT
