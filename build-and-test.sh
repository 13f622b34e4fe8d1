#!/usr/bin/env bash
# Builds the solution (program, add-in contract, stand-ins, example add-in, tests) and runs the
# tests with xunit's .NET Framework console runner under Mono, in a virtual X display.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build PhotomPro.sln -c Debug
out=tests/bin/Debug/net48
export MONO_IOMAP=all
set +e
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$out/xunit.console.exe" "$out/PhotomPro.Tests.dll" \
  -noshadow -appdomains denied -parallel none -xml "$out/results.xml" | tee "$out/results.txt"
rc=${PIPESTATUS[0]}
set -e
total=$(grep -o 'Total: [0-9]*' "$out/results.txt" | tail -1 | grep -o '[0-9]*' || echo 0)
failed=$(grep -o 'Failed: [0-9]*' "$out/results.txt" | tail -1 | grep -o '[0-9]*' || echo 0)
errors=$(grep -o 'Errors: [0-9]*' "$out/results.txt" | tail -1 | grep -o '[0-9]*' || echo 0)
skipped=$(grep -o 'Skipped: [0-9]*' "$out/results.txt" | tail -1 | grep -o '[0-9]*' || echo 0)
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
if [ "$total" = 0 ]; then echo "no test ran"; exit 1; fi
exit $rc
