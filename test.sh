#!/usr/bin/env bash
# Builds both programs and runs all their tests under Xvfb, with a window manager (openbox) so that
# forms get activated as on a desktop; ends with the line "N passed, N failed".
cd "$(dirname "$0")" || exit 2
export MONO_IOMAP=all
log=$(mktemp)
xvfb-run -a -s "-screen 0 1024x768x24" bash -c '
  openbox >/dev/null 2>&1 &
  status=0
  for p in 001_2048thegame/tests/Test001.vbproj 002_2048thegame/tests/Test002.vbproj; do
    [ -f "$p" ] || continue
    dotnet test "$p" || status=1
  done
  exit $status' 2>&1 | tee "$log"
status=${PIPESTATUS[0]}
sed -n 's/.*Failed: *\([0-9]*\), Passed: *\([0-9]*\).*/\2 \1/p' "$log" |
  awk -v s="$status" '{p += $1; f += $2} END {if (s != 0 && f == 0) f = 1; print p " passed, " f " failed"}'
rm -f "$log"
exit "$status"
