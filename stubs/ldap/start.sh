#!/usr/bin/env bash
# Starts the stand-in for the domain's directory: OpenLDAP's slapd on 127.0.0.1:389 (as root) holding the domain
# eldarix.test from seed.ldif, freshly loaded, with its database and pid file in the stand-in state folder
# (ELDARIX_STUBS_STATE, else /tmp/eldarix-stubs). The domain name is made to resolve to 127.0.0.1 in /etc/hosts,
# so that the program's "LDAP://eldarix.test" reaches it.
set -euo pipefail
here=$(cd "$(dirname "$0")" && pwd)
data=${ELDARIX_STUBS_STATE:-/tmp/eldarix-stubs}/ldap
grep -qE '^127\.0\.0\.1\s.*\beldarix\.test\b' /etc/hosts || echo "127.0.0.1 eldarix.test" >> /etc/hosts
if [ -f "$data/slapd.pid" ]; then kill "$(cat "$data/slapd.pid")" 2>/dev/null && sleep 1 || true; fi
rm -rf "$data" && mkdir -p "$data"
sed "s|@HERE@|$here|; s|@DATA@|$data|" "$here/slapd.conf" > "$data/slapd.conf"
slapadd -q -f "$data/slapd.conf" -l "$here/seed.ldif"
slapd -f "$data/slapd.conf" -h ldap://127.0.0.1:389/
for _ in $(seq 50); do
  ldapsearch -x -LLL -H ldap://127.0.0.1:389/ -b dc=eldarix,dc=test -s base dn >/dev/null 2>&1 && exit 0
  sleep 0.2
done
echo "slapd did not answer on 127.0.0.1:389" >&2
exit 1
