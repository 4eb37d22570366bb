#!/usr/bin/env bash
# Starts the stand-in for the mail server: Debian's aiosmtpd on 127.0.0.1:2525, keeping every mail it receives in
# the Maildir smtp/mail under the stand-in state folder (ELDARIX_STUBS_STATE, else /tmp/eldarix-stubs), where a
# mail is one file in mail/new. Its pid is kept in smtp/smtpd.pid.
set -euo pipefail
data=${ELDARIX_STUBS_STATE:-/tmp/eldarix-stubs}/smtp
if [ -f "$data/smtpd.pid" ]; then kill "$(cat "$data/smtpd.pid")" 2>/dev/null && sleep 1 || true; fi
if (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null; then echo "127.0.0.1:2525 is in use" >&2; exit 1; fi
mkdir -p "$data/mail/new" "$data/mail/cur" "$data/mail/tmp"
/usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox "$data/mail" >"$data/smtpd.log" 2>&1 &
echo $! > "$data/smtpd.pid"
for _ in $(seq 50); do
  (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null && exit 0
  sleep 0.2
done
echo "aiosmtpd did not answer on 127.0.0.1:2525" >&2
exit 1
