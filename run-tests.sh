#!/usr/bin/env bash
# Builds the whole suite and runs all its tests under Mono, with windows on a virtual display.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Suite.slnx -c Debug -nologo -v:q
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
status=0
# every test project tests/NAME/NAME.vbproj builds tests/NAME/bin/Debug/NAME.dll
tests=()
for p in tests/*/*.vbproj; do n=$(basename "$p" .vbproj); tests+=("tests/$n/bin/Debug/$n.dll"); done
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "${tests[@]}" -noshadow -xml TestResults.xml || status=$?
python3 - <<'PY'
import xml.etree.ElementTree as ET
asm = ET.parse("TestResults.xml").getroot().findall("assembly")
count = lambda k: sum(int(a.get(k) or 0) for a in asm)
print(f"{count('passed')} passed, {count('failed')} failed, {count('skipped')} skipped")
PY
exit $status
