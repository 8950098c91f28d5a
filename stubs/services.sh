#!/bin/bash
# Stand-ins for the program's web site, FTP server and mail server (addresses in stubs/tarot3.cfg).
# Sets up the site folder (the cfg, the help page, each culture's database as a split zip in three
# parts, built from src/Database), a certificate Mono trusts for STARTTLS, then starts on 127.0.0.1:
# Python's http.server (8080, the site), pyftpdlib (2121, root holding public_html = the site; 2122,
# the same root for an anonymous login, as Publish's anonymous option uses) and
# stubs/smtp.py (25). Runtime files go to $TAROT3_STATE (default ~/.tarot3-standins).
# A stand-in already listening is not started again.
# Usage: services.sh [FOLDER...]   also puts the cfg in each FOLDER (the program's working folders).
set -e
HERE="$(cd "$(dirname "$0")" && pwd)"
REPO="$(dirname "$HERE")"
STATE="${TAROT3_STATE:-$HOME/.tarot3-standins}"
PY=/usr/bin/python3
SITE="$STATE/ftp/public_html"
SUDO=""; [ "$(id -u)" != 0 ] && SUDO=sudo
val() { grep -i "^$1=" "$HERE/tarot3.cfg" | head -1 | cut -d= -f2- | tr -d '\r'; }
up() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }

mkdir -p "$SITE/software/cfg" "$SITE/software/downloads" "$SITE/software/logs" \
    "$SITE/software/help/tarot3" "$SITE/users" "$STATE/mail" "$STATE/log"

# The cfg has CRLF lines (DynamicConfig splits on CR). The site's copy keeps its date while it is
# unchanged, and the working folders' copies are written after it, so they are the newer ones.
sed 's/\r*$/\r/' "$HERE/tarot3.cfg" > "$STATE/tarot3.cfg"
cmp -s "$STATE/tarot3.cfg" "$SITE/software/cfg/tarot3.cfg" || cp "$STATE/tarot3.cfg" "$SITE/software/cfg/tarot3.cfg"
for dir in "$@"; do mkdir -p "$dir" && cp "$STATE/tarot3.cfg" "$dir/tarot3.cfg"; done
cp "$HERE/help.html" "$SITE/software/help/tarot3/index.html"
TMP="$(mktemp -d)"
bash "$REPO/src/Database/build.sh" "$TMP" >/dev/null
for db in "$TMP"/*.mdb; do
    name="$(basename "$db" .mdb)"
    (cd "$TMP" && zip -q -X -j "$name.zip" "$name.mdb")
    mkdir -p "$TMP/parts" && "$PY" "$HERE/splitzip.py" "$TMP/$name.zip" "$TMP/parts"
done
mv -f "$TMP"/parts/* "$SITE/software/downloads/"
rm -rf "$TMP"

# Certificate for the mail server's STARTTLS, trusted by the system and by Mono.
if [ ! -s "$STATE/smtp.crt" ]; then
    openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/CN=127.0.0.1" \
        -addext "subjectAltName=IP:127.0.0.1,DNS:127.0.0.1,DNS:localhost" \
        -keyout "$STATE/smtp.key" -out "$STATE/smtp.crt" 2>/dev/null
fi
CA=/usr/local/share/ca-certificates/tarot3-standins.crt
if ! cmp -s "$STATE/smtp.crt" "$CA"; then
    $SUDO cp "$STATE/smtp.crt" "$CA"
    $SUDO update-ca-certificates >/dev/null 2>&1
    $SUDO cert-sync --quiet /etc/ssl/certs/ca-certificates.crt
fi

up 8080 || setsid -f "$PY" -m http.server 8080 --bind 127.0.0.1 --directory "$SITE" >>"$STATE/log/http.log" 2>&1
up 2121 || setsid -f "$PY" -m pyftpdlib -i 127.0.0.1 -p 2121 -w -d "$STATE/ftp" \
    -u "$(val FtpUserName)" -P "$(val FtpPassword)" >>"$STATE/log/ftp.log" 2>&1
up 2122 || setsid -f "$PY" -m pyftpdlib -i 127.0.0.1 -p 2122 -w -d "$STATE/ftp" >>"$STATE/log/ftp-anonymous.log" 2>&1
up 25 || setsid -f "$PY" "$HERE/smtp.py" 127.0.0.1 25 "$STATE/smtp.crt" "$STATE/smtp.key" "$STATE/mail" \
    "$(val EmailUserName)" "$(val EmailPassword)" >>"$STATE/log/smtp.log" 2>&1
for i in $(seq 50); do up 8080 && up 2121 && up 2122 && up 25 && exit 0; sleep 0.2; done
echo "services.sh: a stand-in did not start (logs in $STATE/log)" >&2
exit 1
