#!/usr/bin/env bash
# Builds every project and runs all tests under Mono and Xvfb (the README's one test command).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build LDAPSync.sln -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
export MONO_IOMAP=all
# Mono's LDAP library aborts its reader threads on disconnect, and now and then that aborts the
# runtime itself (SIGABRT, "Native Crash Reporting"); such a run, with no test result, is run once more.
for attempt in 1 2; do
  status=0
  xvfb-run -a -s "-screen 0 1280x1024x24" mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/Tests.dll -parallel none "$@" | tee tests/bin/xunit.log || status=$?
  grep -q "Native Crash Reporting" tests/bin/xunit.log || break
done
# The summary as one plain line: "xunit: N passed, N failed".
sed -nE 's/.*Total: ([0-9]+), Errors: ([0-9]+), Failed: ([0-9]+), Skipped: ([0-9]+).*/echo "xunit: $((\1-\2-\3-\4)) passed, $((\2+\3)) failed, \4 skipped"/p' tests/bin/xunit.log | sh
exit $status
