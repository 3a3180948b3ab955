#!/usr/bin/env bash
# Stand-in for the Active Directory host: Debian's Samba AD DC, provisioned into a folder of its
# own, serving LDAP on 127.0.0.1:389 only, filled with test data (test-data.ldif).
# Usage: stubs/directory/start.sh [DIR]   (default DIR: /tmp/garmeno-dc). Stop: kill "$(cat DIR/samba.pid)".
# Log in from LoginForm with server 127.0.0.1/DC=corp,DC=test, domain CORP,
# user Administrator@corp.test, password Passw0rd!2026.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
dir=${1:-/tmp/garmeno-dc}
pass='Passw0rd!2026'
# A fresh domain each time: a running one from the same folder is stopped first.
if [ -f "$dir/samba.pid" ]; then
  kill "$(cat "$dir/samba.pid")" 2>/dev/null || true
  for _ in $(seq 20); do (exec 3<>/dev/tcp/127.0.0.1/389) 2>/dev/null || break; sleep 0.5; done
fi
rm -rf "$dir"; mkdir -p "$dir"
samba-tool domain provision --targetdir="$dir" --realm=CORP.TEST --domain=CORP --server-role=dc \
  --dns-backend=NONE --adminpass="$pass" --option="interfaces=lo" --option="bind interfaces only=yes" \
  --option="pid directory=$dir" >"$dir/provision.log" 2>&1
sed -i '/\[global\]/a\        ldap server require strong auth = no' "$dir/etc/smb.conf"
sam="$dir/private/sam.ldb"
# Reads with no credentials, as a logged-on Windows user's own would be.
samba-tool forest directory_service dsheuristics 0000002 -H "$sam" >/dev/null
samba-tool dsacl set --objectdn=DC=corp,DC=test --sddl='(A;CI;RPLCLORC;;;AN)' -H "$sam" >/dev/null
ldbadd -H "$sam" "$here/test-data.ldif" >/dev/null
ldbmodify -H "$sam" "$here/test-members.ldif" >/dev/null
samba-tool user setpassword ann.archer --newpassword="$pass" -H "$sam" >/dev/null
samba-tool user setpassword bob.baker --newpassword="$pass" -H "$sam" >/dev/null
samba -s "$dir/etc/smb.conf" -i -M single --option="server services=ldap" >"$dir/samba.log" 2>&1 &
echo $! >"$dir/samba.pid"
for _ in $(seq 60); do
  (exec 3<>/dev/tcp/127.0.0.1/389) 2>/dev/null && { echo "directory stand-in on 127.0.0.1:389 ($dir)"; exit 0; }
  sleep 1
done
echo "directory stand-in did not start; see $dir/samba.log" >&2; exit 1
