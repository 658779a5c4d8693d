#!/usr/bin/env bash
# Builds every part and test project of the solution, then runs all tests/*.Tests under Mono.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build DYNAMIC.sln -nologo -v q
runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
mapfile -t dlls < <(ls tests/*/bin/Debug/*.Tests.dll)
export MONO_IOMAP=all
timeout 1800 xvfb-run -a mono "$runner" "${dlls[@]}" -noappdomain -parallel none
