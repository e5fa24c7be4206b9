#!/usr/bin/env bash
# Builds every test project under tests/ and runs each test assembly with xunit's console runner
# under Mono and Xvfb. Ends with the line "N passed, N failed"; exits 1 when a test or a build fails.
set -u
cd "$(dirname "$0")/.."
if [ -z "${DISPLAY:-}" ] && command -v xvfb-run >/dev/null; then
  exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0" "$@"
fi
export MONO_IOMAP=all
# The tests get fresh SQLite files behind the program's DSNs.
export GSGO_DATA=$(mktemp -d)
source odbc/env.sh
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
passed=0 failed=0 status=0
for proj in tests/*/*.*proj; do
  name=$(basename "${proj%.*}")
  dir=$(dirname "$proj")
  if ! dotnet build "$proj" -nologo -v q -clp:ErrorsOnly; then
    echo "$name: the build failed"; status=1; continue
  fi
  xml=$(mktemp)
  # Each test assembly gets its own home, so Mono's registry (~/.mono/registry) starts empty.
  HOME=$(mktemp -d) mono "$runner" "$dir/bin/Debug/net48/$name.dll" -noshadow -xml "$xml" || status=1
  counts=$(grep -o '<assembly [^>]*' "$xml" | sed -n 's/.* passed="\([0-9]*\)" failed="\([0-9]*\)".* errors="\([0-9]*\)".*/\1 \2 \3/p')
  [ -n "$counts" ] || { echo "$name: no results"; status=1; counts="0 0 0"; }
  read -r p f e <<< "$counts"
  passed=$((passed + p)); failed=$((failed + f + e))
  rm -f "$xml"
done
[ "$failed" -eq 0 ] || status=1
echo "$passed passed, $failed failed"
exit $status
