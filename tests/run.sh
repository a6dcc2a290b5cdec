#!/usr/bin/env bash
# Builds the program, the stand-ins and the tests, then runs every test under Mono in Xvfb.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/ObviRel.Tests.vbproj -nologo -v q -clp:ErrorsOnly || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
log=$(mktemp)
timeout 900 xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/ObviRel.Tests.dll -parallel none -noappdomain 2>&1 | tee "$log"
code=${PIPESTATUS[0]}
summary=$(grep -o "Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*" "$log" | tail -1)
if [ -n "$summary" ]; then
  read -r total errors failed skipped <<<"$(echo "$summary" | tr -dc '0-9 ' | tr -s ' ')"
  echo "$((total - errors - failed - skipped)) passed, $((failed + errors)) failed, $skipped skipped"
  # Mono's finalizers can crash while the runner shuts down after every test has run, so the
  # summary decides.
  [ "$total" -gt 0 ] && [ "$((failed + errors))" -eq 0 ] && code=0 || code=1
fi
rm -f "$log"
exit "$code"
