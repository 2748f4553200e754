#!/usr/bin/env bash
# Builds both programs and the tests, runs the tests under Mono and Xvfb, and ends with "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build tests/LANBEZA.Tests/LANBEZA.Tests.vbproj -v q -nologo || exit 1
# The runner sits beside the programs, so that Application.StartupPath is their folder (DefaultData.xml, help/).
cp "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/* bin/
export XDG_CONFIG_HOME=$(mktemp -d) XDG_DATA_HOME=$(mktemp -d)
log=$(mktemp)
# The X server keeps running when its last client leaves (-noreset): a viewer that starts and ends between tests
# would otherwise reset it under the runner.
# Mono now and then dies of a native crash before the runner prints its totals, and its crash reporter may then hang:
# its try is stopped after 15 minutes (the timeout sits on Mono itself, whose open output would otherwise keep tee
# waiting), and without totals the run is made once more.
for try in 1 2; do
  xvfb-run -a -s "-noreset +xinerama -screen 0 1024x768x24 -screen 1 800x600x24" \
    timeout -k 30 900 mono bin/xunit.console.exe bin/LANBEZA.Tests.dll -noshadow -parallel none 2>&1 | tee "$log"
  status=${PIPESTATUS[0]}
  grep -q 'Total: [0-9]' "$log" && break
done
total=$(grep -oE 'Total: [0-9]+' "$log" | tail -1 | grep -oE '[0-9]+')
failed=$(grep -oE 'Failed: [0-9]+' "$log" | tail -1 | grep -oE '[0-9]+')
errors=$(grep -oE 'Errors: [0-9]+' "$log" | tail -1 | grep -oE '[0-9]+')
skipped=$(grep -oE 'Skipped: [0-9]+' "$log" | tail -1 | grep -oE '[0-9]+')
rm -f "$log"
total=${total:-0}; failed=$(( ${failed:-0} + ${errors:-0} )); skipped=${skipped:-0}
[ "$total" -gt 0 ] || status=1
echo "$(( total - ${failed} - skipped )) passed, ${failed} failed"
exit $status
