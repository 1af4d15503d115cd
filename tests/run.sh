#!/usr/bin/env bash
# Builds the program, the TC300EX stand-in with the sample image, and the tests, then runs the
# tests under Mono (and Xvfb when there is no display). The last line reads 'N passed, N failed'.
set -e
top="$(cd "$(dirname "$0")/.." && pwd)"
dotnet build "$top/src/mobilecustomizer.vbproj" -nologo -v q
dotnet build "$top/tests/mobilecustomizer.tests.vbproj" -nologo -v q
cd "$top/tests/bin/Debug/net48"
export PATH="$top/stubs/bin:$PATH" MONO_IOMAP=all
run="mono mobilecustomizer.tests.exe"
[ -z "${DISPLAY:-}" ] && run="xvfb-run -a $run"
log="$(mktemp)"
$run 2>&1 | tee "$log" || true
# The summary decides: Mono's forms can throw from their finalizers after it, on the way out.
grep -Eq '^[0-9]+ passed, 0 failed$' "$log"
