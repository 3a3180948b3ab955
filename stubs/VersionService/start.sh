#!/usr/bin/env bash
# Starts the version-service stand-in on localhost:${PORT:-8085}, holding the versions given
# (default: the program's product at 1.0.0.1, newer than the program's 1.0.0.0).
# Usage: stubs/VersionService/start.sh [PRODUCT=VERSION ...]   Stop: kill "$(cat /tmp/garmeno-versions.pid)".
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/VersionService.vbproj" -nologo -v q >/dev/null
[ -f /tmp/garmeno-versions.pid ] && kill "$(cat /tmp/garmeno-versions.pid)" 2>/dev/null || true
[ $# -gt 0 ] || set -- alririx=1.0.0.1
mono "$here/bin/Debug/net48/VersionService.exe" "${PORT:-8085}" "$@" >/tmp/garmeno-versions.log 2>&1 &
echo $! >/tmp/garmeno-versions.pid
for _ in $(seq 30); do
  (exec 3<>/dev/tcp/127.0.0.1/"${PORT:-8085}") 2>/dev/null && { echo "version service on localhost:${PORT:-8085}"; exit 0; }
  sleep 0.5
done
echo "version service did not start; see /tmp/garmeno-versions.log" >&2; exit 1
