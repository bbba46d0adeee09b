#!/usr/bin/env bash
# Installs what is missing (Debian's mono-complete and Xvfb; NuGet packages by restore),
# builds the program and its tests, and runs all tests under Mono on a virtual display.
set -eu
cd "$(dirname "$0")"
need=""
command -v mono >/dev/null || need="$need mono-complete"
command -v xvfb-run >/dev/null || need="$need xvfb xauth"
if [ -n "$need" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
dotnet build tests/LormeRex.Tests/LormeRex.Tests.vbproj -c Release -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net452/xunit.console.exe"
rm -f TestResults.xml
status=0
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" \
    tests/LormeRex.Tests/bin/Release/net48/LormeRex.Tests.dll -noshadow -parallel none -xml TestResults.xml || status=$?
passed=$(grep -o 'passed="[0-9]*"' TestResults.xml | head -1 | grep -o '[0-9]*' || echo 0)
failed=$(grep -o 'failed="[0-9]*"' TestResults.xml | head -1 | grep -o '[0-9]*' || echo 0)
echo "$passed passed, $failed failed"
exit $status
