#!/usr/bin/env bash
# Builds and starts the program under Mono, in a virtual X display when there is none.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build 002_EldaRix/src/EldaRix.vbproj -nologo -v:q
x=(); [ -n "${DISPLAY:-}" ] || x=(xvfb-run -a -s "-screen 0 1280x1024x24")
export MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH"
exec "${x[@]}" mono build/bin/EldaRix/Debug/EldaRix.exe "$@"
