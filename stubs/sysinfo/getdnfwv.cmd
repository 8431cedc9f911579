#!/bin/sh
# Stand-in for getdnfwv.cmd of the installed program: appends the .NET run-time versions to the
# system information report. Xam17T_S runs it as getdnfwv.cmd >> "<report>", which here hands
# the script ">>" and the report's path (a backslash before the file name) as its arguments.
# Appends Mono's version and its run-time profiles, in the report's Shift_JIS and CRLF.
[ "$1" = ">>" ] && exec >>"$(printf '%s' "$2" | tr '\\' '/')"
{
  echo "■.NET Framework"
  mono --version | head -n 1
  for d in /usr/lib/mono/*/mscorlib.dll; do
    case "$d" in */*-api/*) ;; *) [ -f "$d" ] && echo "profile $(basename "$(dirname "$d")")" ;; esac
  done
  echo
} | sed 's/$/\r/' | iconv -f UTF-8 -t SHIFT_JIS
