#!/bin/bash
# Installs from Debian's packages what the build, the tests and the program need; quick when all is there.
set -e
PACKAGES="mono-complete libmono-sqlite4.0-cil xvfb xauth xdotool imagemagick x11-utils xclip sqlite3 zip unzip rsync openssl ca-certificates python3 python3-pyftpdlib python3-aiosmtpd fonts-dejavu-core fonts-tuffy"
MISSING=""
for p in $PACKAGES; do
    dpkg-query -W -f='${Status}' "$p" 2>/dev/null | grep -q "ok installed" || MISSING="$MISSING $p"
done
if [ -n "$MISSING" ]; then
    SUDO=""; [ "$(id -u)" != 0 ] && SUDO=sudo
    $SUDO apt-get update -qq
    DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y -qq $MISSING
fi
