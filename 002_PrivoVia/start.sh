#!/usr/bin/env bash
# Starts 002 PrivoVia under Mono: builds it, points unixODBC at the project's DSNs (odbc/env.sh) and
# runs in the data folder, where the program's relative paths land: the SQLite file of an
# account's database (<WebID>L), Templates\Custom.cshtml (linked there) and c:\temp (the print
# preview's page). Arguments go to the program (e.g. manager a b c, admintools).
set -e
root=$(cd "$(dirname "$0")/.." && pwd)
dotnet build "$root/002_PrivoVia/src/PrivoVia.vbproj" -nologo -v q -clp:ErrorsOnly
source "$root/odbc/env.sh"
bin=$root/002_PrivoVia/src/bin/Debug/net48
ln -sfn "$bin/Templates" "$GSGO_DATA/Templates"
mkdir -p "$GSGO_DATA/c:/temp"
cd "$GSGO_DATA"
export MONO_IOMAP=all
if [ -n "${DISPLAY:-}" ]; then exec mono "$bin/PrivoVia.exe" "$@"; fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$bin/PrivoVia.exe" "$@"
