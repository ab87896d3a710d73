#!/usr/bin/env bash
# Builds and starts the program (on $DISPLAY; use xvfb-run where there is no screen).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build src/SerialPortVB.vbproj -v q -nologo >/dev/null
export MONO_IOMAP=all
# The viewer stand-ins (stubs/viewers) answer the program's Notepad, explorer, iexplore and help.
export PATH="$PWD/stubs/viewers:$PATH" MONO_HELP_VIEWER="$PWD/stubs/viewers/viewer"
cd src/bin/Debug/net48
exec mono SerialPortVB.exe "$@"
