#!/usr/bin/env bash
# Restores and builds the solution, then runs every test assembly under Mono with
# xunit.runner.console 2.9.3. Ends with one line "N passed, N failed"; exits non-zero on a build
# error or a failed test.
set -u
cd "$(dirname "$0")"
export MONO_IOMAP=all
# The add-in keeps its options, cache, log and user settings under the user's folders: new ones
# for each run, as on a new machine.
export XDG_CONFIG_HOME=$(mktemp -d) XDG_DATA_HOME=$(mktemp -d)
# The add-in asks for the time zone "Eastern Standard Time", a name that Mono doesn't know. Mono reads
# its zones from TZDIR: here a new folder that links every zone of the system's and, under that name,
# America/New_York.
zones=${TZDIR:-/usr/share/zoneinfo}
export TZDIR=$(mktemp -d)
ln -s "$zones"/* "$TZDIR/" && ln -s "$zones/America/New_York" "$TZDIR/Eastern Standard Time" || true

dotnet build NorriRia.sln -c Debug -nologo -v q -clp:ErrorsOnly || { echo "build failed"; echo "0 passed, 1 failed"; exit 1; }

packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: *//')
runner_dir="$packages/xunit.runner.console/2.9.3/tools/net48"
# Mono may crash while it unloads the tests' app domain, so the runner runs them in its own domain:
# it is copied beside each test assembly, and that assembly's settings become the runner's own.
# A crash reports no gdb backtrace, and a run that hangs is ended after its timeout.
export MONO_DEBUG=no-gdb-backtrace MONO_CRASH_NOFILE=1
wrap=()
if [ -z "${DISPLAY:-}" ] && command -v xvfb-run >/dev/null; then wrap=(xvfb-run -a); fi

passed=0; failed=0
for project in tests/*/; do
  name=$(basename "$project")
  bin="$project/bin/Debug/net48"
  dll="$bin/$name.dll"
  [ -f "$dll" ] || { echo "missing $dll"; failed=$((failed + 1)); continue; }
  cp "$runner_dir"/xunit.console.exe "$runner_dir"/xunit.runner.*.dll "$bin/"
  if [ -f "$dll.config" ]; then cp "$dll.config" "$bin/xunit.console.exe.config"; else cp "$runner_dir/xunit.console.exe.config" "$bin/"; fi
  log=$(mktemp)
  # Mono itself now and then crashes (a SIGSEGV in the runtime) before the summary, whatever the
  # tests do: such a run is made once more, after the data stand-in that it left is stopped.
  for attempt in 1 2; do
    timeout -k 30 900 "${wrap[@]}" mono "$bin/xunit.console.exe" "$dll" -noshadow -noappdomain </dev/null 2>&1 | tee "$log" | grep -vE '^\s+at |^\s*$'
    summary=$(grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' "$log" | tail -1)
    [ -n "$summary" ] || ! grep -q 'Native Crash Reporting' "$log" || [ "$attempt" = 2 ] && break
    echo "Mono crashed before the summary of $name; it runs once more."
    pkill -f "$PWD/stubs/DataServer/" || true
  done
  if [ -z "$summary" ]; then failed=$((failed + 1)); continue; fi
  read -r total errors fails skipped <<<"$(echo "$summary" | grep -oE '[0-9]+' | tr '\n' ' ')"
  passed=$((passed + total - errors - fails - skipped))
  failed=$((failed + errors + fails))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
