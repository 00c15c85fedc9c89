#!/usr/bin/env bash
# Builds the whole suite and runs all its tests under Mono, with windows on a virtual display.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# IxroRel's tests talk to a MariaDB server on 127.0.0.1: start it when it is not running, and make their database
if ! mysqladmin ping --silent 2>/dev/null; then
  (service mariadb start || (mysqld_safe > /dev/null 2>&1 &)) > /dev/null 2>&1
  for i in $(seq 60); do mysqladmin ping --silent 2>/dev/null && break; sleep 1; done
fi
mysql -uroot <<'SQL'
CREATE DATABASE IF NOT EXISTS ixrotest;
CREATE USER IF NOT EXISTS 'ixro'@'127.0.0.1' IDENTIFIED BY 'ixro';
CREATE USER IF NOT EXISTS 'ixro'@'localhost' IDENTIFIED BY 'ixro';
GRANT ALL ON ixrotest.* TO 'ixro'@'127.0.0.1';
GRANT ALL ON ixrotest.* TO 'ixro'@'localhost';
SQL
dotnet build Suite.slnx -c Debug -nologo -v:q
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
status=0
rm -f TestResults.xml
# every test project of the solution, tests/NAME/NAME.vbproj, builds tests/NAME/bin/Debug/NAME.dll
tests=()
for n in $(grep -o 'tests/[^/]*/[^/"]*\.vbproj' Suite.slnx | xargs -n1 basename | sed 's/\.vbproj$//'); do tests+=("tests/$n/bin/Debug/$n.dll"); done
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "${tests[@]}" -noshadow -parallel none -xml TestResults.xml || status=$?
python3 - <<'PY'
import xml.etree.ElementTree as ET
asm = ET.parse("TestResults.xml").getroot().findall("assembly")
count = lambda k: sum(int(a.get(k) or 0) for a in asm)
print(f"{count('passed')} passed, {count('failed')} failed, {count('skipped')} skipped")
PY
exit $status
