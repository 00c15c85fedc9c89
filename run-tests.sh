#!/usr/bin/env bash
# Builds the whole suite and runs all its tests under Mono, with windows on a virtual display.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Suite.slnx -c Debug -nologo -v:q
runner=$(ls -d "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
status=0
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/SuiteTests/bin/Debug/SuiteTests.dll -noshadow -xml TestResults.xml || status=$?
python3 - <<'PY'
import xml.etree.ElementTree as ET
a = ET.parse("TestResults.xml").getroot().find("assembly")
print(f"{a.get('passed')} passed, {a.get('failed')} failed, {a.get('skipped')} skipped")
PY
exit $status
