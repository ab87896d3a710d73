#!/usr/bin/env bash
# Builds the program and its tests, then runs the tests under Mono on a virtual X display.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build tests/SerialPortVB.Tests.vbproj -v q -nologo || exit 1
export MONO_IOMAP=all
# The printer: CUPS with its PDF printer (cups-pdf writes the pages to ~/PDF), started as root.
if [ "$(id -u)" = 0 ] && command -v cupsd >/dev/null; then
  pgrep -x cupsd >/dev/null || cupsd
  lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -v cups-pdf:/ -P /usr/share/ppd/cups-pdf/CUPS-PDF_opt.ppd -E 2>/dev/null
  lpadmin -d PDF
fi
# The viewer stand-ins (stubs/viewers) answer the program's Notepad, explorer, iexplore and help.
export PATH="$PWD/stubs/viewers:$PATH" MONO_HELP_VIEWER="$PWD/stubs/viewers/viewer"
# libgdiplus now and then aborts Mono while the finalizer thread frees a font. no-gdb-backtrace lets
# the process end there (the crash report's fork would wait on the lock that free holds), mono itself
# is timed out and killed should it hang, and a run that ends with no summary is run again, with the
# APPDATA in Mono's registry that the crashed run could not put back.
export MONO_DEBUG=no-gdb-backtrace
reg="$HOME/.mono/registry/CurrentUser/volatile environment/values.xml"
saved=$(cat "$reg")
for attempt in 1 2 3; do
  xvfb-run -a -s "-screen 0 1280x1024x24" timeout -k 30 1200 \
    mono "$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" \
    tests/bin/Debug/net48/SerialPortVB.Tests.dll -noshadow "$@" | tee tests/bin/test-run.log
  rc=${PIPESTATUS[0]}
  printf '%s\n' "$saved" > "$reg"
  grep -q "Total: " tests/bin/test-run.log && break
done
awk '/Total: /{gsub(",","");for(i=1;i<=NF;i++){if($i=="Total:")t=$(i+1);if($i=="Failed:")f=$(i+1);if($i=="Errors:")e=$(i+1)}} END{if(t!="")print t-f-e " passed, " f+e " failed"}' tests/bin/test-run.log
exit $rc
