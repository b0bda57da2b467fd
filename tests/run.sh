#!/bin/bash
# Installs what a bare Debian machine lacks, builds the program and its tests, runs the tests under Mono
# and Xvfb, and prints "N passed, N failed". Exits non-zero when a test fails.
set -e
cd "$(dirname "$0")/.."
need=""
for p in mono-complete xvfb xauth xdg-utils sqlite3 libsqlite3-0; do
  dpkg -s $p >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  SUDO=""; [ "$(id -u)" = 0 ] || SUDO=sudo
  $SUDO apt-get update
  DEBIAN_FRONTEND=noninteractive $SUDO apt-get install -y $need
fi
dotnet build tests/Kurkulator.Tests.vbproj -nologo -v q
out=tests/bin/Debug/net48
rm -f $out/results.xml
set +e
(cd $out && MONO_IOMAP=all LANG=ru_RU.UTF-8 timeout 3000 xvfb-run -a mono xunit.console.exe Kurkulator.Tests.dll \
  -parallel none -noshadow -xml results.xml)
set -e
python3 - "$out/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
try:
    a = ET.parse(sys.argv[1]).getroot().find('assembly')
    passed, failed = int(a.get('passed')), int(a.get('failed')) + int(a.get('errors'))
except Exception:
    passed, failed = 0, 1
print(f"{passed} passed, {failed} failed")
sys.exit(1 if failed else 0)
PY
