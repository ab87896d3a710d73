#!/usr/bin/env bash
# Builds and starts the program (on $DISPLAY; use xvfb-run where there is no screen).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/SerialPortVB.vbproj -v q -nologo >/dev/null
export MONO_IOMAP=all
cd src/bin/Debug/net48
exec mono SerialPortVB.exe "$@"
