#!/bin/bash
# Starts the program as its users start it, against the stand-ins: builds it, packs the files/
# stand-ins into its output folder, starts the receiver stand-in (its root in a new temporary
# folder) and the web stand-in (serving WEBFOLDER, else an empty folder), points the ini at the
# receiver when there is none yet, and runs the program with MONO_IOMAP=all, under Xvfb when
# there is no display. Ends the stand-ins when the program ends.
# Usage: bash stubs/start.sh [WEBFOLDER]     (RECEIVER_ADDRESS defaults to 127.0.0.2)
set -e
top=$(cd "$(dirname "$0")/.." && pwd)
addr=${RECEIVER_ADDRESS:-127.0.0.2}
dotnet build "$top/tests/tests.vbproj" -v q -nologo > /dev/null
out=$top/src/bin/Debug/net48
sh "$top/stubs/files/pack.sh" "$out/files"
work=$(mktemp -d)
mkdir -p "$work/web"
bash "$top/stubs/receiver/start.sh" "$work/receiver" "$addr" > "$work/receiver.log" 2>&1 &
rpid=$!
mono "$top/stubs/web/bin/web.exe" "${1:-$work/web}" "$addr" 8080 > "$work/web.log" 2>&1 &
wpid=$!
trap 'kill $rpid $wpid' EXIT
echo "Receiver stand-in root: $work/receiver (logs in $work)"
[ -f "$out/mini-instalator.ini" ] || printf 'PL\r\nadresip=%s\r\n' "$addr" > "$out/mini-instalator.ini"
cd "$out"
export MONO_IOMAP=all LANG=pl_PL.UTF-8 http_proxy=http://$addr:8080/ Temp=$work
if [ -n "$DISPLAY" ]; then mono miniubootinstalator.exe; else xvfb-run -a mono miniubootinstalator.exe; fi
