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
# LRX_ARTIFACTS=folder builds into that folder instead of bin/ and obj/ (parallel work trees).
out=tests/LormeRex.Tests/bin/Release/net48
if [ -n "${LRX_ARTIFACTS:-}" ]; then
    dotnet build tests/LormeRex.Tests/LormeRex.Tests.vbproj -c Release -nologo -v q --artifacts-path "$LRX_ARTIFACTS"
    out="$LRX_ARTIFACTS/bin/LormeRex.Tests/release"
else
    dotnet build tests/LormeRex.Tests/LormeRex.Tests.vbproj -c Release -nologo -v q
fi
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net452/xunit.console.exe"
results="${LRX_ARTIFACTS:-.}/TestResults.xml"
rm -f "$results"
# A home folder of their own for each run, so nothing Mono's Windows Forms kept (~/.mono) reaches the tests.
testhome=$(mktemp -d)
trap 'rm -rf "$testhome"' EXIT
status=0
# A test that hangs ends the run after 40 minutes instead of holding it.
# -noappdomain: no test AppDomain is unloaded at the end, so the runner ends when the tests end.
MONO_IOMAP=all timeout 2400 xvfb-run -a -s "-screen 0 1280x1024x24" env HOME="$testhome" mono "$runner" \
    "$out/LormeRex.Tests.dll" -noshadow -noappdomain -parallel none -xml "$results" "$@" || status=$?
passed=$(grep -o 'passed="[0-9]*"' "$results" | head -1 | grep -o '[0-9]*' || echo 0)
failed=$(grep -o 'failed="[0-9]*"' "$results" | head -1 | grep -o '[0-9]*' || echo 0)
echo "$passed passed, $failed failed"
exit $status
