#!/bin/bash
# Builds everything and runs the tests under Mono and Xvfb against a fresh test database.
set -e
cd "$(dirname "$0")/.."
bash scripts/db.sh zentaria_test
export MONO_IOMAP=all ZENTARIA_BD=zentaria_test
xvfb-run -a dotnet test tests/ZentaRia.Tests.vbproj
