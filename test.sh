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

dotnet build NorriRia.sln -c Debug -nologo -v q -clp:ErrorsOnly || { echo "build failed"; echo "0 passed, 1 failed"; exit 1; }

packages=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: *//')
runner="$packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
wrap=()
if [ -z "${DISPLAY:-}" ] && command -v xvfb-run >/dev/null; then wrap=(xvfb-run -a); fi

passed=0; failed=0
for project in tests/*/; do
  name=$(basename "$project")
  dll="$project/bin/Debug/net48/$name.dll"
  [ -f "$dll" ] || { echo "missing $dll"; failed=$((failed + 1)); continue; }
  out=$(timeout 1800 "${wrap[@]}" mono "$runner" "$dll" -noshadow 2>&1)
  echo "$out" | grep -vE '^\s+at |^\s*$'
  summary=$(echo "$out" | grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+, Skipped: [0-9]+' | tail -1)
  if [ -z "$summary" ]; then failed=$((failed + 1)); continue; fi
  read -r total errors fails skipped <<<"$(echo "$summary" | grep -oE '[0-9]+' | tr '\n' ' ')"
  passed=$((passed + total - errors - fails - skipped))
  failed=$((failed + errors + fails))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
