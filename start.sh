#!/usr/bin/env bash
# Installs what the program needs, builds it and starts it, under xvfb-run where there is no display.
set -euo pipefail
cd "$(dirname "$0")"
bash setup.sh
dotnet build WoodLotapp/WoodLotapp.vbproj -nologo -v q
export MONO_IOMAP=all
exe=WoodLotapp/bin/Debug/net48/WoodLotapp.exe
if [ -n "${DISPLAY:-}" ]; then exec mono "$exe"; else exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe"; fi
