#!/usr/bin/env bash
# Builds every part (Ixmetec.sln) and runs every test assembly under Mono and Xvfb.
set -eu
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet build Ixmetec.sln -nologo -v q
xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe tests/*/bin/Debug/*.Tests.dll -parallel none
