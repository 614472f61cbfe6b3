#!/usr/bin/env bash
# Builds everything and runs every test under Mono (xunit.runner.console), in a virtual X display.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build Elite.slnx -nologo -v q
RUNNER="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net452/xunit.console.exe"
xvfb-run -a env MONO_IOMAP=all mono "$RUNNER" \
  tests/Elite.Tests/bin/Debug/net48/Elite.Tests.dll \
  tests/MyConnections.Tests/bin/Debug/net48/MyConnections.Tests.dll -noshadow
