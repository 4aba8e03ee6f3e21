#!/bin/bash
# Starts the licence web service stand-in (always refuses) on 127.0.0.1:PORT in the background.
# Usage: stubs/LicenseServer/start.sh PORT   (default 8741). Builds it first if needed.
set -e
PORT="${1:-8741}"
DIR="$(cd "$(dirname "$0")" && pwd)"
EXE="$DIR/bin/Debug/net48/LicenseServer.exe"
if [ ! -f "$EXE" ]; then
  (cd "$DIR" && dotnet build -nologo -v q LicenseServer.vbproj >/dev/null)
fi
LOG="${TMPDIR:-/tmp}/LicenseServer.$PORT.log"
nohup mono "$EXE" "$PORT" >"$LOG" 2>&1 &
echo $! >"${TMPDIR:-/tmp}/LicenseServer.$PORT.pid"
for i in $(seq 1 50); do
  if (exec 3<>"/dev/tcp/127.0.0.1/$PORT") 2>/dev/null; then
    echo "LicenseServer listening on 127.0.0.1:$PORT (pid $(cat "${TMPDIR:-/tmp}/LicenseServer.$PORT.pid"), log $LOG)"
    exit 0
  fi
  sleep 0.2
done
echo "LicenseServer did not start; see $LOG" >&2
exit 1
