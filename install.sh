#!/usr/bin/env bash
# Installs what the program needs to build, test and run on Debian, then lays its data folder.
#   ./install.sh          packages (when run as root), NuGet restore, data folder
#   APPDATA_DIR=/some/dir ./install.sh   puts the data folder there instead of ~/AppData
set -euo pipefail
cd "$(dirname "$0")"

if [ "$(id -u)" = 0 ]; then
  apt-get update -q
  DEBIAN_FRONTEND=noninteractive apt-get install -y -q mono-runtime mono-devel libmono-system-windows-forms4.0-cil \
    libmono-system-web4.0-cil libmono-system-xml-linq4.0-cil libmono-sqlite4.0-cil libsqlite3-0 sqlite3 xvfb xauth socat \
    cups printer-driver-cups-pdf poppler-utils
fi
dotnet restore src/SerialPortVB.vbproj
[ -d tests ] && dotnet restore tests/SerialPortVB.Tests.vbproj

# The program joins its folder name to APPDATA (StartAplicationX); take it from there.
APPFOLDER=$(sed -n 's/.*MapLibDir = myValue & "\\\([^\\]*\)\\.*/\1/p' src/MDIParent1.StartAndSettings.vb)
APPDATA_DIR=${APPDATA_DIR:-$HOME/AppData}
DATA="$APPDATA_DIR/$APPFOLDER"
mkdir -p "$DATA/MapLibFolder"
cp -r src/AppData/. "$DATA/"
for t in DB1 M; do
  rm -f "$DATA/$t.mdb"
  [ -f "src/AppData/$t.sql" ] && sqlite3 "$DATA/$t.mdb" < "src/AppData/$t.sql" && rm -f "$DATA/$t.sql"
done

# Mono keeps HKEY_CURRENT_USER under ~/.mono/registry; the program reads APPDATA from
# "Volatile Environment".
KEY="$HOME/.mono/registry/CurrentUser/volatile environment"
mkdir -p "$KEY"
printf '<values>\n<value name="APPDATA"\ntype="string">%s</value>\n</values>\n' "$APPDATA_DIR" > "$KEY/values.xml"
echo "data folder: $DATA"
