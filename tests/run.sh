#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs every test under Xvfb and prints
# "N passed, N failed".
set -eu
cd "$(dirname "$0")/.."
dotnet build tests/SMSampleApplication.Tests.vbproj -nologo -v q -clp:ErrorsOnly
out=tests/bin/Debug/net48
# A copy of the runner in a folder of the tests' own: the program's files beside its executable
# (Application.ExecutablePath) are then the tests' to write, not the NuGet cache's.
tools=$(dirname "$(find "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3" -name xunit.console.exe -path '*net48/*' | head -1)")
rm -rf "$out/runner"
cp -r "$tools" "$out/runner"
runner=$out/runner/xunit.console.exe
export MONO_IOMAP=all LD_PRELOAD="$PWD/stubs/bin/Debug/net48/ptyhelper.so"
# A home of their own keeps the tests' settings and Mono's dialog files apart from the user's.
home=$(mktemp -d)
status=0
rm -f "$out/results.xml"
HOME=$home xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$out/SMSampleApplication.Tests.dll" -noshadow -parallel none -xml "$out/results.xml" || status=$?
python3 - "$out/results.xml" <<'PY'
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find("assembly")
print(f"{a.get('passed')} passed, {int(a.get('failed')) + int(a.get('errors', 0))} failed")
PY
rm -rf "$home"
exit $status
