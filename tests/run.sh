#!/usr/bin/env bash
# Builds everything, starts the directory stand-in (a fresh Samba AD DC on 127.0.0.1:389), and runs
# the tests under Mono and Xvfb, each run with settings folders of its own.
set -euo pipefail
root=$(cd "$(dirname "$0")/.." && pwd)
dotnet build "$root/GarmeNo.slnx" -nologo -v q
"$root/stubs/directory/start.sh"
trap 'kill "$(cat /tmp/garmeno-dc/samba.pid)" 2>/dev/null || true' EXIT
work=$(mktemp -d)
# The console runner, with Mono told not to end the run when a directory connection's finalizer throws.
cp -r "${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net452" "$work/runner"
cat >"$work/runner/xunit.console.exe.config" <<'XML'
<?xml version="1.0" encoding="utf-8"?>
<configuration>
  <runtime><legacyUnhandledExceptionPolicy enabled="1" /></runtime>
</configuration>
XML
export MONO_IOMAP=all XDG_CONFIG_HOME="$work/config" XDG_DATA_HOME="$work/data"
run_tests() {
  xvfb-run -a -s "-screen 0 1024x768x24" mono "$work/runner/xunit.console.exe" \
    "$root/tests/GarmeNo.Tests/bin/Debug/net48/GarmeNo.Tests.dll" -appdomains required -xml "$work/results.xml"
}
status=0
run_tests || status=$?
# Mono itself can abort a run ("Assertion at exception.c", when Novell.Directory.Ldap aborts its
# reader thread). Such a run gives no verdict, so it runs once more, on a fresh directory.
if [ ! -f "$work/results.xml" ]; then
  echo "Mono aborted the run before the tests finished; running them once more"
  "$root/stubs/directory/start.sh"
  rm -rf "$work/config" "$work/data"
  status=0
  run_tests || status=$?
fi
python3 - "$work/results.xml" <<'PY' || status=1
import sys, xml.etree.ElementTree as ET
a = ET.parse(sys.argv[1]).getroot().find("assembly")
print(f"{int(a.get('passed'))} passed, {int(a.get('failed')) + int(a.get('errors'))} failed")
PY
exit $status
