#!/usr/bin/env bash
# Builds the RDP panel library, the stand-ins, the program and the tests, then runs the tests
# under Mono (in a virtual X display when there is none) and prints "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")"
dotnet build 002_EldaRix/src/EldaRix.vbproj -nologo -v:q || exit 1
dotnet build tests/EldaRix.Tests.vbproj -nologo -v:q || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
x=(); [ -n "${DISPLAY:-}" ] || x=(xvfb-run -a)
export MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH"
"${x[@]}" mono "$runner" build/bin/EldaRix.Tests/Debug/EldaRix.Tests.dll -noshadow -parallel none | tee build/test.log
rc=${PIPESTATUS[0]}
summary=$(grep -E "Total: [0-9]+" build/test.log | tail -1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$summary")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$summary")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$summary")
skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$summary")
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
exit $rc
