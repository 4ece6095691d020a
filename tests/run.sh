#!/bin/bash
# Builds NoClone and its tests, then runs the tests under Mono inside Xvfb.
# Prints xunit's summary as "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/NoClone.Tests/NoClone.Tests.vbproj -nologo -v q || exit 1
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe)
# The tests run with a HOME of their own, removed afterwards: the trial, settings and database of
# whoever runs them stay as they are.
export HOME=$(mktemp -d) MONO_IOMAP=all
unset XDG_CONFIG_HOME XDG_DATA_HOME
trap 'rm -rf "$HOME"' EXIT
log=$(mktemp)
xvfb-run -a mono "$runner" tests/NoClone.Tests/bin/Debug/net48/NoClone.Tests.dll -noshadow -parallel none 2>&1 | tee "$log"
rc=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/\1 \2 \3 \4/p' "$log" | tail -1 |
    awk '{ printf "%d passed, %d failed, %d skipped\n", $1 - $2 - $3 - $4, $2 + $3, $4 }'
exit $rc
