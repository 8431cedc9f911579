#!/bin/sh
# Starts one of the two programs as a user would:  ./start.sh WebUpdateT [args]  |  ./start.sh Xam17TS [args]
# Builds everything, lays out an install under $XAM_ROOT (default ~/xam2017) where none exists
# yet (InstallDir, DatabaseDir, TempDir, SourceDir and the installed INFO\ProductVersion in HKLM,
# empty databases made from the shipped schemas, the test templates in TempDir), copies the built programs and stand-ins into
# InstallDir, makes sure the desktop folder exists, and runs the program under Mono (under
# xvfb-run where there is no display).
set -e
here="$(cd "$(dirname "$0")" && pwd)"
prog="$1"; shift || true
case "$prog" in WebUpdateT) exe=WebUpdateT.exe ;; Xam17TS) exe=Xam17T_S.exe ;;
  *) echo "usage: $0 WebUpdateT|Xam17TS [args]" >&2; exit 2 ;; esac
root="${XAM_ROOT:-$HOME/xam2017}"
inst="$root/Install"; db="$root/Database"

[ -n "$SKIP_BUILD" ] || dotnet build "$here/Xam2017.sln" -nologo -v q >&2

fresh=0; [ -d "$inst" ] || fresh=1
mkdir -p "$inst" "$db/Update" "$root/Temp" "$root/Source"
for d in 001_WebUpdateT/src 002_Xam17TS/src stubs/XamRegTool; do
  [ -d "$here/$d/bin/Debug" ] && cp -r "$here/$d/bin/Debug/." "$inst/"
done
# The installed program's own tools and system-information scripts, as stand-ins (see README).
for t in RebuildDB2 XamCopyTool2 caclssdr; do cp "$here/stubs/XamTools/bin/Debug/XamTools.exe" "$inst/$t.exe"; done
cp "$here"/stubs/sysinfo/*.cmd "$inst/"
mkdir -p "$HOME/Desktop"   # where the system information report is written
if [ $fresh = 1 ]; then
  reg="$root/Temp/install.reg"
  printf 'LANRILOR\\XAM2017\\Earth\r\n%s\r\n%s\r\n' \
    InstallDir "$inst" DatabaseDir "$db" TempDir "$root/Temp" SourceDir "$root/Source" > "$reg"
  printf 'LANRILOR\\XAM2017\\Earth\\INFO\r\nProductVersion\r\n1.0.0\r\n' >> "$reg"
  mono "$inst/XamRegTool.exe" "$reg"; rm -f "$reg"
  cp -R "$here/002_Xam17TS/templates/." "$root/Temp/"
fi
if [ -n "$XAM_PROXY" ]; then   # host:port of the update server stand-in, set as the programs' proxy
  reg="$root/Temp/proxy.reg"
  printf 'LANRILOR\\XAM2017\r\n%s\r\n%s\r\n' UseProxy true ProxyURL "${XAM_PROXY%:*}" ProxyPort "${XAM_PROXY##*:}" > "$reg"
  mono "$inst/XamRegTool.exe" "$reg"; rm -f "$reg"
fi
for s in "$here"/001_WebUpdateT/db/UpdateLog_T.sql "$here"/002_Xam17TS/db/IndexTbl_T.sql "$here"/002_Xam17TS/db/IndexTbl_T_Master.sql; do
  f="$db/$(basename "$s" .sql).mdb"
  [ -f "$s" ] && [ ! -f "$f" ] && sqlite3 "$f" < "$s"
done

# The programs are made for a Japanese system: its culture gives their date and number formats.
export MONO_IOMAP=all ComSpec="$here/stubs/cmd/cmd" LANG=ja_JP.UTF-8
# Mono takes the culture from LANG but the system code page (Encoding.Default, used for the CSV
# and text files) from the C library's locale, which is ASCII where no ja_JP locale is installed.
for c in CTYPE NUMERIC TIME COLLATE MONETARY MESSAGES PAPER NAME ADDRESS TELEPHONE MEASUREMENT IDENTIFICATION; do export LC_$c=C.UTF-8; done
cd "$inst"
if [ -n "$DISPLAY" ]; then exec mono "$exe" "$@"; fi
exec xvfb-run -a -s "-screen 0 1280x1024x24" mono "$exe" "$@"
