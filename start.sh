#!/usr/bin/env bash
# Builds and starts the program under Mono, in a virtual X display when there is none.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build 002_EldaRix/src/EldaRix.vbproj -nologo -v:q
x=(); [ -n "${DISPLAY:-}" ] || x=(xvfb-run -a -s "-screen 0 1280x1024x24")
export MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH"
# The directory (slapd) and mail (aiosmtpd) stand-ins run while the program does.
state=${ELDARIX_STUBS_STATE:-/tmp/eldarix-stubs}
trap 'kill $(cat "$state"/ldap/slapd.pid "$state"/smtp/smtpd.pid 2>/dev/null) 2>/dev/null || true' EXIT
for s in ldap smtp; do bash "stubs/$s/start.sh" || echo "stubs/$s did not start" >&2; done
"${x[@]}" mono build/bin/EldaRix/Debug/EldaRix.exe "$@"
