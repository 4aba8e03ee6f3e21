#!/bin/sh
# Starts the VelriRen PSA stand-in (REST 3.0 and GL 2.5 API) on 127.0.0.1:PORT in the background.
# Usage: stubs/PsaServer/start.sh PORT    (builds it first if needed; log and pid in the bin folder)
set -e
PORT="${1:-8085}"
HERE="$(cd "$(dirname "$0")" && pwd)"
EXE="$HERE/bin/Debug/net48/PsaServer.exe"
if [ ! -f "$EXE" ] || [ -n "$(find "$HERE" -maxdepth 2 \( -name '*.vb' -o -name '*.json' \) -newer "$EXE" -not -path '*/bin/*' -not -path '*/obj/*')" ]; then
    (cd "$HERE" && dotnet build -v q -nologo >/dev/null)
fi
nohup mono "$EXE" "$PORT" >"$HERE/bin/psaserver-$PORT.log" 2>&1 &
echo $! >"$HERE/bin/psaserver-$PORT.pid"
for i in $(seq 1 50); do
    if grep -q "listening" "$HERE/bin/psaserver-$PORT.log" 2>/dev/null; then exit 0; fi
    sleep 0.2
done
echo "PSA stand-in did not start; see $HERE/bin/psaserver-$PORT.log" >&2
exit 1
