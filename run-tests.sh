#!/usr/bin/env bash
# Builds every project that is in the build and runs all tests under Mono (inside Xvfb when there is no display).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
projects=(stubs/ExcelHost/ExcelHost.vbproj tests/WinCAAT.Tests/WinCAAT.Tests.vbproj tests/SolroTix.Tests/SolroTix.Tests.vbproj)
for p in "${projects[@]}"; do [ -f "$p" ] && dotnet build "$p" -nologo -v q -clp:ErrorsOnly; done
total=0 failed=0 status=0
for t in tests/*/bin/Debug/*.Tests.dll; do
  dir=${t%%/bin/*}
  # One process a test class: the programs keep their state in shared fields, as they do running alone.
  for cls in $(grep -ho 'Public Class [A-Za-z0-9_]*Tests\b' "$dir"/*.vb | awk '{print $3}'); do
    # Each run gets a home of its own: the registry and files it writes are never the user's.
    out=$( (export HOME="$(mktemp -d)"; if [ -n "${DISPLAY:-}" ]; then mono "$runner" "$t" -noshadow -class "$(basename "$t" .dll).$cls"
            else xvfb-run -a -s '-screen 0 1280x1024x24' mono "$runner" "$t" -noshadow -class "$(basename "$t" .dll).$cls"; fi) 2>&1) || status=1
    echo "$out"
    line=$(echo "$out" | grep -Eo 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+' | tail -1 || true)
    [ -n "$line" ] || { line="Total: 1, Errors: 1, Failed: 0"; status=1; }
    total=$((total + $(echo "$line" | sed -E 's/Total: ([0-9]+).*/\1/')))
    failed=$((failed $(echo "$line" | sed -E 's/.*Errors: ([0-9]+), Failed: ([0-9]+)/+ \1 + \2/')))
  done
done
echo "$((total - failed)) passed, $failed failed"
exit $status
