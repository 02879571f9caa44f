#!/usr/bin/env bash
# Builds everything and runs the tests under Mono on a virtual display, with the
# modem-lines library that lets Mono open the instrument stand-in's pseudo-terminal.
# A test stuck on a dialog that nothing answers ends the run after 30 minutes.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Examiner.Tests.vbproj -nologo -v q
cd bin/Debug/net48
export XDG_CONFIG_HOME="$(mktemp -d)"
packages=$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')
runner=${packages%/}/nunit.consolerunner/3.16.3/tools/nunit3-console.exe
set +e
xvfb-run -a -s "-screen 0 1280x1024x24" \
  env LD_PRELOAD="$PWD/libmodemlines.so" timeout 1800 mono "$runner" Examiner.Tests.dll --noresult --workers=1 --labels=Before "$@" | tee /tmp/examiner-tests.log
status=${PIPESTATUS[0]}
set -e
counts=$(grep -m1 '^  Test Count:' /tmp/examiner-tests.log || true)
passed=$(sed -n 's/.*Passed: \([0-9]*\).*/\1/p' <<<"$counts")
failed=$(sed -n 's/.*Failed: \([0-9]*\).*/\1/p' <<<"$counts")
echo "${passed:-0} passed, ${failed:-0} failed"
exit $status
