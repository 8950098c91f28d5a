#!/bin/bash
# Start command: installs what is missing, builds the program, sets up and starts the stand-ins
# (stubs/services.sh: web site, FTP and mail servers on 127.0.0.1), then runs the program from its
# build folder with Mono, on $DISPLAY or on its own Xvfb when there is none.
# Arguments go on to the program (e.g. a reading to open).
set -e
ARGS=()
for a in "$@"; do [ -e "$a" ] && a="$(realpath "$a")"; ARGS+=("$a"); done
cd "$(dirname "$0")"
./install.sh
dotnet build src/Tarot3.vbproj -nologo -v q
OUT=src/bin/Debug/net48
bash stubs/services.sh "$OUT"
export PATH="$PWD/stubs/bin:$PATH" MONO_IOMAP=all
cd "$OUT"
if [ -n "$DISPLAY" ]; then
    exec mono Tarot3.exe "${ARGS[@]}"
fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" mono Tarot3.exe "${ARGS[@]}"
