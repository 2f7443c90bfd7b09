#!/usr/bin/env bash
# Builds every part and runs the tests with xunit's console runner under Mono and Xvfb.
# Ends with the line "N passed, N failed"; exits non-zero on a build or test failure.
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build GlassCarver.sln -nologo -v q || exit 1
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
log=$(mktemp)
# A home of its own: Mono's file dialog keeps its last folder in ~/.mono, which a GUI session may leave at a folder that is not here.
home=$(mktemp -d)
HOME=$home MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" tests/bin/Debug/net48/GlassCarver.Tests.dll -noshadow -parallel none "$@" 2>&1 | tee "$log"
code=${PIPESTATUS[0]}
sum=$(grep -E "Total: [0-9]+" "$log" | tail -1)
rm -rf "$log" "$home"
[ -n "$sum" ] || { echo "0 passed, 1 failed"; exit 1; }
read -r total errors failed skipped < <(echo "$sum" | sed -E 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/\1 \2 \3 \4/')
echo "$((total - errors - failed - skipped)) passed, $((failed + errors)) failed"
exit $code
