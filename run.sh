#!/usr/bin/env bash
# Starts the lane program: MariaDB (if not running) with db/ loaded, the build, the run folder, then Peaje.exe.
set -euo pipefail
cd "$(dirname "$0")"
db/server.sh start
dotnet build src/Peaje.vbproj
cd src/bin/Debug
# Run folder: the code asks for its data files by fixed Windows paths; under Mono each such path
# is one file name, with its backslashes, in the working folder (see README).
../../Datos/preparar.sh .
if [ -n "${DISPLAY:-}" ]; then mono Peaje.exe; else xvfb-run -a mono Peaje.exe; fi
