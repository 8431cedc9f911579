#!/bin/sh
# Stand-in for getreg.cmd of the installed program: appends the program's registry keys to the
# system information report (run as getreg.cmd >> "<report>": ">>" and the report's path, with a
# backslash before the file name, are its arguments). Here: HKLM and HKCU
# SOFTWARE\LANRILOR\XAM2017 with their subkeys, read from Mono's registry files (key names as
# Mono stores them, in lower case), in the report's Shift_JIS and CRLF.
[ "$1" = ">>" ] && exec >>"$(printf '%s' "$2" | tr '\\' '/')"
dump() { # <hive> <folder of SOFTWARE\LANRILOR\XAM2017>
  [ -d "$2" ] || { printf '%s\\SOFTWARE\\LANRILOR\\XAM2017 なし\n\n' "$1"; return; }
  find "$2" -name values.xml | sort | while read -r f; do
    printf '%s\\SOFTWARE\\LANRILOR\\XAM2017%s\n' "$1" "$(dirname "${f#"$2"}" | sed 's#^/$##' | tr '/' '\\')"
    { tr -d '\n' <"$f"; echo; } | sed 's#<value #\n<value #g' \
      | sed -n 's#^<value name="\([^"]*\)" *type="\([^"]*\)">\(.*\)</value>.*#    \1    \2    \3#p' \
      | sed 's/&lt;/</g; s/&gt;/>/g; s/&quot;/"/g; s/&apos;/'"'"'/g; s/&amp;/\&/g'
    echo
  done
}
machine="${MONO_REGISTRY_PATH:-/etc/mono/registry}"
{
  echo "■レジストリ"
  dump HKEY_LOCAL_MACHINE "$machine/LocalMachine/software/lanrilor/xam2017"
  dump HKEY_CURRENT_USER "$HOME/.mono/registry/CurrentUser/software/lanrilor/xam2017"
} | sed 's/$/\r/' | iconv -f UTF-8 -t SHIFT_JIS
