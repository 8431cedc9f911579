#!/bin/sh
# Builds everything and runs all tests (each test assembly under Mono and Xvfb).
set -e
here="$(cd "$(dirname "$0")" && pwd)"
dotnet build "$here/Xam2017.sln" -nologo -v q
runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
# The tests get a registry of their own (HKCU under HOME, HKLM under MONO_REGISTRY_PATH)
# and a temp folder (the word-processor stand-ins write the documents they show there).
scratch="$(mktemp -d)"; trap 'rm -rf "$scratch"' EXIT; mkdir "$scratch/tmp"
# The runner runs from a copy: its folder is the tested program's StartupPath, where the tests lay
# out what an install holds there.
cp -r "$(dirname "$runner")" "$scratch/runner"; runner="$scratch/runner/$(basename "$runner")"
export LANG=ja_JP.UTF-8 MONO_IOMAP=all ComSpec="$here/stubs/cmd/cmd" HOME="$scratch" MONO_REGISTRY_PATH="$scratch/machine" TMPDIR="$scratch/tmp"
# Mono takes the culture from LANG but the system code page (Encoding.Default, used for the CSV
# and text files) from the C library's locale, which is ASCII where no ja_JP locale is installed.
for c in CTYPE NUMERIC TIME COLLATE MONETARY MESSAGES PAPER NAME ADDRESS TELEPHONE MEASUREMENT IDENTIFICATION; do export LC_$c=C.UTF-8; done
status=0
for t in "$here"/001_WebUpdateT/tests/bin/Debug/WebUpdateT.Tests.dll "$here"/002_Xam17TS/tests/bin/Debug/Xam17TS.Tests.dll; do
  [ -f "$t" ] || continue
  (cd "$(dirname "$t")" && xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$(basename "$t")" -noshadow) || status=1
done
exit $status
