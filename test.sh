#!/usr/bin/env bash
# Builds the RDP panel library, the stand-ins, the program and the tests, then runs the tests under Mono (in a
# virtual X display when there is none) and prints "N passed, N failed". Arguments go to the xunit runner
# (e.g. -class EldaRix.Tests.StartTests); BUILD_ROOT sets another build folder.
set -uo pipefail
cd "$(dirname "$0")"
root=$(realpath -m "${BUILD_ROOT:-build}")
dotnet build 002_EldaRix/src/EldaRix.vbproj -nologo -v:q -p:BuildRoot="$root/" || exit 1
dotnet build tests/EldaRix.Tests.vbproj -nologo -v:q -p:BuildRoot="$root/" || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
out="$root/bin/EldaRix.Tests/Debug"
# The runner is copied beside the tests so that the program finds its own files (the seed database, icons,
# viewer) in Application.StartupPath, as when it runs from its folder.
cp -n "$packages"/xunit.runner.console/2.9.3/tools/net48/* "$out"/
cp "$root/bin/EldaRix/Debug/vncscan.mdb.bak" "$out"/
# A fresh home (registry, documents, data root) and stand-in state for every run.
rm -rf "$root/testhome" "$root/teststate" && mkdir -p "$root/testhome" "$root/teststate"
x=(); [ -n "${DISPLAY:-}" ] || x=(xvfb-run -a -s "-screen 0 1280x1024x24")
export MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH" HOME="$root/testhome" ELDARIX_STUBS_STATE="$root/teststate"
# The directory (slapd) and mail (aiosmtpd) stand-ins run while the tests do.
trap 'kill $(cat "$ELDARIX_STUBS_STATE"/ldap/slapd.pid "$ELDARIX_STUBS_STATE"/smtp/smtpd.pid 2>/dev/null) 2>/dev/null' EXIT
for s in ldap smtp; do bash "stubs/$s/start.sh" || echo "stubs/$s did not start" >&2; done
timeout 2400 "${x[@]}" mono "$out"/xunit.console.exe "$out"/EldaRix.Tests.dll -noshadow -noappdomain -parallel none "$@" | tee "$root/test.log"
summary=$(grep -E "Total: [0-9]+" "$root/test.log" | tail -1)
[ -n "$summary" ] || { echo "0 passed, 1 failed"; exit 1; }
count() { grep -oE "$1: [0-9]+" <<<"$summary" | grep -oE "[0-9]+" || echo 0; }
total=$(count Total) failed=$(count Failed) errors=$(count Errors) skipped=$(count Skipped)
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
# The counts decide; a crash of the runtime after the summary does not.
[ $((failed + errors)) -eq 0 ]
