#!/usr/bin/env bash
# Builds every project that is in the build and runs all tests under Mono, each in a process of its own, four at a
# time, each on an Xvfb display of its own while it runs (when there is no display). `./run-tests.sh NAME...` runs only
# the tests whose Class.Method (or part of it) is named.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
export RUNNER="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
projects=(stubs/ExcelHost/ExcelHost.vbproj tests/WinCAAT.Tests/WinCAAT.Tests.vbproj tests/SolroTix.Tests/SolroTix.Tests.vbproj)
for p in "${projects[@]}"; do [ -f "$p" ] && dotnet build "$p" -nologo -v q -clp:ErrorsOnly; done
logs=$(mktemp -d)
export logs
# The tests of each assembly, as "assembly namespace.class.method": a <Fact>/<Theory> and the Sub after it.
for t in tests/*/bin/Debug/*.Tests.dll; do
  awk -v dll="$t" -v ns="$(basename "$t" .dll)" '
    /^(Partial )?Public Class / {for (i = 1; i < NF; i++) if ($i == "Class") cls = $(i + 1)} /<(Fact|Theory)/ {want=1}
    want && match($0, /Public Sub [A-Za-z0-9_]+/) {print dll, ns "." cls "." substr($0, RSTART+11, RLENGTH-11); want=0}
  ' "${t%%/bin/*}"/*.vb
done > "$logs/all"
if [ $# -gt 0 ]; then printf '%s\n' "$@" | grep -F -f - "$logs/all" > "$logs/list" || true; else cp "$logs/all" "$logs/list"; fi
# Four Xvfb servers, one a running test: each picks its own free display number (-displayfd), so no two starts race
# for one, and no two tests share a screen, focus or clipboard. A test takes a free one for the time it runs. -noreset:
# a server that resets when its last client leaves refuses the next test's connection for that moment.
slots=4
if [ -z "${DISPLAY:-}" ]; then
  for i in $(seq $slots); do
    Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp -noreset 3> "$logs/display$i" > /dev/null 2>&1 &
    echo $! >> "$logs/xvfb"
  done
  trap 'kill $(cat "$logs/xvfb") 2> /dev/null || true' EXIT
  for i in $(seq $slots); do
    for _ in $(seq 600); do [ -s "$logs/display$i" ] && break; sleep 0.1; done
    [ -s "$logs/display$i" ] || { echo "Xvfb did not start"; exit 1; }
  done
else
  for i in $(seq $slots); do echo "${DISPLAY#:}" > "$logs/display$i"; done
fi
# The programs keep their files in %ProgramData% (under Mono /usr/share) and C:\ProgramData (/ProgramData), the same
# folders for every process: a test's add-in start rewrites files there (the menu list) that another test may be
# reading. Paths such as C:\ProgramData\...\Img1.jpg that are no Unix paths name files in the working folder, the test
# assembly's folder, where Mono's save dialog of another test hangs over them. Where this user may make mount
# namespaces (root), each test sees its own copies of these folders, as it gets a home of its own: /usr/share and the
# test assembly's folder with its writes kept apart (overlay), and an empty /ProgramData.
isolate=0
probe=$(mktemp -d); mkdir -p "$probe/up" "$probe/work"
if mkdir -p /ProgramData 2> /dev/null && unshare -m sh -c "mount -t overlay overlay -o lowerdir=/usr/share,upperdir=$probe/up,workdir=$probe/work /usr/share && mount -t tmpfs tmpfs /ProgramData" 2> /dev/null; then isolate=1; fi
rm -rf "$probe"
export isolate slots
on_own_data() {  # on_own_data TEST_ASSEMBLY_FOLDER COMMAND...
  if [ "$isolate" = 1 ]; then
    local d; d=$(mktemp -d); mkdir "$d/up" "$d/work" "$d/bin" "$d/binwork"
    unshare -m sh -c 'mount -t overlay overlay -o "lowerdir=/usr/share,upperdir=$0/up,workdir=$0/work" /usr/share &&
      mount -t overlay overlay -o "lowerdir=$1,upperdir=$0/bin,workdir=$0/binwork" "$1" && mount -t tmpfs tmpfs /ProgramData &&
      shift && exec "$@"' "$d" "$(realpath "$1")" "${@:2}" || true
    rm -rf "$d"
  else "${@:2}" || true; fi
}
export -f on_own_data
# A test that fails is run once more: Mono's Windows Forms may shut a process down uncleanly, and the add-in's wait
# window (its own thread) may take a dialog's answer; a fault of the job fails both runs. A run whose test passed
# and whose Mono then timed out finalizing the test domain (GDI+ gone at exit) counts as passed. A Mono that crashed
# natively ("double free") hangs with SIGTERM blocked: 10 s after the 300 s timeout it is killed. A log that a crashing Mono
# filled with binary bytes is still read as text (grep -a).
passed_in() {
  local n
  n=$(grep -aEo 'Total: [0-9]+, Errors: 0, Failed: 0' "$1" | grep -Eo '[0-9]+' | head -1)
  if [ -z "$n" ] && grep -aq '^  Finished: ' "$1" && ! grep -aq '\[FAIL\]' "$1" && grep -aq '^Finalization of domain .* timed out' "$1"; then n=1; fi
  echo "$n"
}
export -f passed_in
run_one() {
  local out="$logs/$(echo "$2" | tr -c 'A-Za-z0-9._\n' _).log" slot
  exec {lock}> /dev/null
  for attempt in 1 2; do
    # A free display: its lock is held while the test runs.
    while :; do
      for slot in $(seq "$slots"); do
        exec {lock}> "$logs/slot$slot.lock"
        if flock -n "$lock"; then break 2; fi
        exec {lock}>&-
      done
      sleep 0.2
    done
    (export HOME="$(mktemp -d)" DISPLAY=":$(cat "$logs/display$slot")"
     on_own_data "$(dirname "$1")" timeout -k 10 300 mono "$RUNNER" "$1" -noshadow -method "$2"
     rm -rf "$HOME") > "$out" 2>&1
    exec {lock}>&-
    [ -n "$(passed_in "$out")" ] && break
  done
}
export -f run_one
xargs -P "$slots" -L 1 bash -c 'run_one "$0" "$1"' < "$logs/list" || true
passed=0 failed=0
while read -r dll name; do
  log="$logs/$(echo "$name" | tr -c 'A-Za-z0-9._\n' _).log"
  n=$(passed_in "$log" || true)
  if [ -n "$n" ] && [ "$n" -gt 0 ]; then passed=$((passed + n)); else failed=$((failed + 1)); echo "FAILED: $name"; cat "$log"; fi
done < "$logs/list"
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$passed" -gt 0 ]
