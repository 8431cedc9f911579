#!/bin/sh
# Stand-in for getiev.cmd of the installed program: appends the web browser's version to the
# system information report (run as getiev.cmd >> "<report>": ">>" and the report's path, with
# a backslash before the file name, are its arguments). Here: the desktop's default browser, or
# that there is none, in the report's Shift_JIS and CRLF.
[ "$1" = ">>" ] && exec >>"$(printf '%s' "$2" | tr '\\' '/')"
b="$(xdg-settings get default-web-browser 2>/dev/null)"
[ -z "$b" ] && [ -e /etc/alternatives/x-www-browser ] && b="$(basename "$(readlink -f /etc/alternatives/x-www-browser)")"
{
  echo "■Webブラウザ"
  echo "${b:-既定のブラウザなし}"
  echo
} | sed 's/$/\r/' | iconv -f UTF-8 -t SHIFT_JIS
