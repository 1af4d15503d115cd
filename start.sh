#!/usr/bin/env bash
# Starts the built program under Mono with stubs/bin (the Explorer stand-in) on the PATH, and under
# Xvfb when there is no display.
cd "$(dirname "$0")/src/bin/Debug/net48" || { echo "build first: dotnet build src"; exit 1; }
export PATH="$(cd ../../../../stubs/bin && pwd):$PATH" MONO_IOMAP=all
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a mono mobilecustomizer.exe "$@"; fi
exec mono mobilecustomizer.exe "$@"
