#!/bin/sh
# Builds everything and runs all tests (each test assembly under Mono and Xvfb).
set -e
here="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$here/Xam2017.sln" -nologo -v q
runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# The tests get a registry of their own (HKCU under HOME, HKLM under MONO_REGISTRY_PATH).
scratch="$(mktemp -d)"; trap 'rm -rf "$scratch"' EXIT
export LANG=ja_JP.UTF-8 MONO_IOMAP=all ComSpec="$here/stubs/cmd/cmd" HOME="$scratch" MONO_REGISTRY_PATH="$scratch/machine"
status=0
for t in "$here"/001_WebUpdateT/tests/bin/Debug/WebUpdateT.Tests.dll "$here"/002_Xam17TS/tests/bin/Debug/Xam17TS.Tests.dll; do
  [ -f "$t" ] || continue
  (cd "$(dirname "$t")" && xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$(basename "$t")" -noshadow) || status=1
done
exit $status
