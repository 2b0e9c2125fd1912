#!/usr/bin/env bash
# Builds every project of MeterBillingMgr.sln, then runs the xunit tests under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build MeterBillingMgr.sln -nologo -v q -clp:ErrorsOnly
RUNNER="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
MONO_IOMAP=all timeout 1800 xvfb-run -a mono "$RUNNER" tests/bin/Debug/net48/MeterBillingMgr.Tests.dll -noshadow
