#!/bin/bash
# Builds the program, starts MariaDB with the schema and the seed loaded, and opens the main window
# under the current display (or a virtual one when there is none).
set -e
cd "$(dirname "$0")/.."
dotnet build src/ZentaRia.vbproj -v q -nologo
bash scripts/db.sh zentaria
# stubs/ holds calc.exe, the calculator the toolbar starts.
export MONO_IOMAP=all PATH="$PWD/stubs:$PATH"
if [ -n "$DISPLAY" ]; then mono src/bin/Debug/net48/ZentaRia.exe "$@"
else xvfb-run -a mono src/bin/Debug/net48/ZentaRia.exe "$@"; fi
