#!/usr/bin/env bash
# Builds every program with its tests, and runs each test assembly under mono inside the serial
# stand-in (stubs/serial/run.sh), under Xvfb when there is no display. Ends with the totals.
set -u
cd "$(dirname "$0")/.."
if [ -z "${DISPLAY:-}" ]; then exec xvfb-run -a -s "-screen 0 1280x1024x24" bash "$0" "$@"; fi
export MONO_IOMAP=all
runner=${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
passed=0
failed=0
for project in tests/*/*.??proj; do
    name=$(basename "$project" | sed 's/\.[a-z]*proj$//')
    dotnet build "$project" -nologo -v q || { failed=$((failed + 1)); continue; }
    log=$(mktemp)
    # A home of its own, so that what Mono's file dialogs remember from other runs stays out.
    home=$(mktemp -d)
    HOME=$home stubs/serial/run.sh mono "$runner" "$(dirname "$project")/bin/Debug/net48/$name.dll" -noappdomain -parallel none 2>&1 | tee "$log" | grep -v '^ *at \|ThreadAbortException'
    summary=$(grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*, Skipped: [0-9]*' "$log")
    if [ -z "$summary" ]; then failed=$((failed + 1)); continue; fi
    set -- $(echo "$summary" | tr -dc '0-9 ')
    passed=$((passed + $1 - $2 - $3 - $4))
    failed=$((failed + $2 + $3))
    rm -rf "$log" "$home"
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
