#!/usr/bin/env bash
# Builds every part (Ixmetec.sln) and runs each test assembly under Mono and Xvfb, one process each.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Ixmetec.sln -nologo -v q || exit 1
status=0
for tests in tests/*/bin/Debug/*.Tests.dll; do
  xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe "$tests" -parallel none || status=1
done
exit $status
