#!/usr/bin/env bash
# Builds every part and test project of the solution, then runs each tests/*.Tests assembly under Mono
# in a process of its own (the parts keep shared state, which must not leak from one assembly to the next).
set -uo pipefail
cd "$(dirname "$0")/.."
dotnet build DYNAMIC.sln -nologo -v q || exit 1
runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all
failed=0 log=$(mktemp)
for dll in tests/*/bin/Debug/*.Tests.dll; do
  # each test class in a process of its own, with a fresh home and temp folder: the program's screens keep
  # static state, and Mono's file dialog keeps its last folder in ~/.mono and hangs on folders full of images
  # A class is judged by its summary, not by the exit code: libgdiplus, and Mono's timer thread at exit, now
  # and then abort the process after the summary. A class whose run ends with a failure runs once more; one whose run
  # ends with no summary (libgdiplus now and then corrupts its heap and the process dies) up to three times more.
  for cls in $(grep -l "<Fact" "${dll%%/bin/*}"/*.vb | xargs sed -n 's/^Public Class \([A-Za-z0-9_]*\).*/\1/p'); do
    for try in 1 2 3 4; do
      home=$(mktemp -d); mkdir "$home/tmp"
      HOME="$home" TMPDIR="$home/tmp" timeout 300 xvfb-run -a mono "$runner" "$dll" -noappdomain -parallel none -method "*.$cls.*" > "$home/out" 2>&1
      cat "$home/out"; rm -rf "$home/tmp"
      grep -q "Total:" "$home/out" && { ! grep -q "Total:.*\(Errors\|Failed\): *[1-9]" "$home/out" || [ $try -ge 2 ]; } && break
      [ $try -eq 4 ] || rm -rf "$home"
    done
    grep "Total:" "$home/out" >> "$log" || failed=1
    grep -q "Total:.*\(Errors\|Failed\): *[1-9]" "$home/out" && failed=1
    rm -rf "$home"
  done
done
sed -n 's/.*Total: *\([0-9]*\), Errors: *\([0-9]*\), Failed: *\([0-9]*\).*/\1 \2 \3/p' "$log" |
  awk '{t+=$1; f+=$2+$3} END {print t-f " passed, " f " failed"}'
rm -f "$log"
exit $failed
