#!/usr/bin/env bash
# Builds the solution (program, add-in contract, stand-ins, example add-in, tests) and runs the
# tests with xunit's .NET Framework console runner under Mono, in a virtual X display. Each test
# class runs in a program session of its own, as the evaluation edition limits the reports of one
# session.
set -uo pipefail
cd "$(dirname "$0")"
# One virtual display serves every class, and it does not reset when a class's program ends (a
# program starting during that reset could not open the display).
if [ -z "${TESTS_DISPLAY_SET:-}" ]; then
  TESTS_DISPLAY_SET=1 exec xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" "$0" "$@"
fi
dotnet build PhotomPro.sln -c Debug || exit 1
out=tests/bin/Debug/net48
export MONO_IOMAP=all
: > "$out/results.txt"
rc=0
for class in $(grep -ho '^Public Class [A-Za-z]*Tests' tests/*.vb | awk '{print $3}'); do
  mono "$out/xunit.console.exe" "$out/PhotomPro.Tests.dll" \
    -noshadow -appdomains denied -parallel none -class "PhotomPro.Tests.$class" | tee -a "$out/results.txt"
  [ "${PIPESTATUS[0]}" = 0 ] || rc=1
done
sum() { grep -o "$1: [0-9]*" "$out/results.txt" | awk '{s += $2} END {print s + 0}'; }
total=$(sum Total); failed=$(sum Failed); errors=$(sum Errors); skipped=$(sum Skipped)
echo "$((total - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
if [ "$total" = 0 ]; then echo "no test ran"; exit 1; fi
exit $rc
