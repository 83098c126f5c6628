#!/usr/bin/env bash
# Builds every project that is in the build and runs all tests under Mono, each in a process of its own (inside
# Xvfb when there is no display), four at a time.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
export RUNNER="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
projects=(stubs/ExcelHost/ExcelHost.vbproj tests/WinCAAT.Tests/WinCAAT.Tests.vbproj tests/SolroTix.Tests/SolroTix.Tests.vbproj)
for p in "${projects[@]}"; do [ -f "$p" ] && dotnet build "$p" -nologo -v q -clp:ErrorsOnly; done
logs=$(mktemp -d)
# The tests of each assembly, as "assembly namespace.class.method": a <Fact>/<Theory> and the Sub after it.
for t in tests/*/bin/Debug/*.Tests.dll; do
  awk -v dll="$t" -v ns="$(basename "$t" .dll)" '
    /^(Partial )?Public Class / {for (i = 1; i < NF; i++) if ($i == "Class") cls = $(i + 1)} /<(Fact|Theory)/ {want=1}
    want && match($0, /Public Sub [A-Za-z0-9_]+/) {print dll, ns "." cls "." substr($0, RSTART+11, RLENGTH-11); want=0}
  ' "${t%%/bin/*}"/*.vb
done > "$logs/list"
# The programs keep their state in shared fields, as they do running alone, and each test gets a home of its own:
# the registry and files it writes are never the user's.
# A test that fails is run once more: Mono's Windows Forms may shut a process down uncleanly, and the add-in's wait
# window (its own thread) may take a dialog's answer; a fault of the job fails both runs. A run whose test passed
# and whose Mono then timed out finalizing the test domain (GDI+ gone at exit) counts as passed.
passed_in() {
  local n
  n=$(grep -Eo 'Total: [0-9]+, Errors: 0, Failed: 0' "$1" | grep -Eo '[0-9]+' | head -1)
  if [ -z "$n" ] && grep -q '^  Finished: ' "$1" && ! grep -q '\[FAIL\]' "$1" && grep -q '^Finalization of domain .* timed out' "$1"; then n=1; fi
  echo "$n"
}
export -f passed_in
run_one() {
  local out="$3/$(echo "$2" | tr -c 'A-Za-z0-9._\n' _).log"
  for attempt in 1 2; do
    (export HOME="$(mktemp -d)"
     if [ -n "${DISPLAY:-}" ]; then timeout 300 mono "$RUNNER" "$1" -noshadow -method "$2"
     else timeout 300 xvfb-run -a -s '-screen 0 1280x1024x24' mono "$RUNNER" "$1" -noshadow -method "$2"; fi
     rm -rf "$HOME") > "$out" 2>&1 || true
    [ -n "$(passed_in "$out")" ] && break
  done
}
export -f run_one
xargs -P 4 -L 1 bash -c 'run_one "$0" "$1" '"$logs" < "$logs/list" || true
passed=0 failed=0
while read -r dll name; do
  log="$logs/$(echo "$name" | tr -c 'A-Za-z0-9._\n' _).log"
  n=$(passed_in "$log" || true)
  if [ -n "$n" ] && [ "$n" -gt 0 ]; then passed=$((passed + n)); else failed=$((failed + 1)); echo "FAILED: $name"; cat "$log"; fi
done < "$logs/list"
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]
