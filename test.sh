#!/usr/bin/env bash
# Builds the RDP panel library, the stand-ins, the program and the tests, then runs the tests
# under Mono (in a virtual X display when there is none) and prints "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")"
dotnet build 002_EldaRix/src/EldaRix.vbproj -nologo -v:q || exit 1
dotnet build tests/EldaRix.Tests.vbproj -nologo -v:q || exit 1
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
out=build/bin/EldaRix.Tests/Debug
# The runner is copied beside the tests so that the program finds its own files (the seed database, icons,
# viewer) in Application.StartupPath, as when it runs from its folder.
cp -n "$packages"/xunit.runner.console/2.9.3/tools/net48/* "$out"/
cp build/bin/EldaRix/Debug/vncscan.mdb.bak "$out"/
# A fresh home (registry, documents, data root) and stand-in state for every run.
rm -rf build/testhome build/teststate && mkdir -p build/testhome build/teststate
x=(); [ -n "${DISPLAY:-}" ] || x=(xvfb-run -a -s "-screen 0 1280x1024x24")
export MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH" HOME="$PWD/build/testhome" ELDARIX_STUBS_STATE="$PWD/build/teststate"
timeout 2400 "${x[@]}" mono "$out"/xunit.console.exe "$out"/EldaRix.Tests.dll -noshadow -noappdomain -parallel none | tee build/test.log
summary=$(grep -E "Total: [0-9]+" build/test.log | tail -1)
total=$(sed -E 's/.*Total: ([0-9]+).*/\1/' <<<"$summary")
failed=$(sed -E 's/.*Failed: ([0-9]+).*/\1/' <<<"$summary")
errors=$(sed -E 's/.*Errors: ([0-9]+).*/\1/' <<<"$summary")
skipped=$(sed -E 's/.*Skipped: ([0-9]+).*/\1/' <<<"$summary")
[ -n "$summary" ] || { echo "0 passed, 1 failed"; exit 1; }
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed"
# The counts decide; a crash of the runtime after the summary does not.
[ $((failed + errors)) -eq 0 ]
