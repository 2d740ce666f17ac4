#!/usr/bin/env bash
# Builds every part and runs all tests (WinForms tests under Xvfb; its errors are shown if they fail).
set -euo pipefail
cd "$(dirname "$0")"
dotnet build All.sln -nologo -v q
xvfb-run -a -e /tmp/xvfb-run.log mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe \
  tests/*/bin/Debug/net48/*.Tests.dll -noappdomain -parallel none || { cat /tmp/xvfb-run.log >&2; exit 1; }
