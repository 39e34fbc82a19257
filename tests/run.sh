#!/usr/bin/env bash
# Builds every project and runs all tests under Mono and Xvfb (the README's one test command).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build LDAPSync.sln -nologo -v q
packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
export MONO_IOMAP=all
xvfb-run -a -s "-screen 0 1280x1024x24" mono "$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" tests/bin/Debug/Tests.dll -parallel none "$@"
