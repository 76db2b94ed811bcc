#!/usr/bin/env bash
# Installs what the project needs (Mono, Xvfb, shapelib), builds every part and runs all tests.
set -euo pipefail
cd "$(dirname "$0")"
bash setup.sh
dotnet build WoodLot.sln -nologo -v q
runner=$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3" -path '*net472/xunit.console.exe' | head -n 1)
export MONO_IOMAP=all HOME="${TEST_HOME:-$(mktemp -d)}"
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/WoodLot.Tests/bin/Debug/net48/WoodLot.Tests.dll -parallel none -noshadow
