#!/usr/bin/env bash
# Builds every project of Suite.sln and runs each test assembly under Mono and Xvfb,
# each with a fresh HOME (Mono keeps the registry under ~/.mono/registry).
set -uo pipefail
cd "$(dirname "$0")"
dotnet build Suite.sln -nologo -v q -clp:ErrorsOnly || exit 1
# The programs' folder is the runner's folder under xunit.console: each run takes a private copy of it.
rdir=$(mktemp -d); cp ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.* "$rdir"/
runner=$rdir/xunit.console.exe
passed=0; failed=0; rc=0
for proj in $(dotnet sln Suite.sln list | grep '^tests/'); do
  name=$(basename "$proj" | sed 's/\.[a-z]*proj$//')
  dll=$(dirname "$proj")/bin/Debug/net48/$name.dll
  # The counts come from the summary line: Mono may still fail in a finalizer once the run has ended.
  # A VB test class drives the programs' forms (their default instances, the registry): each runs in
  # its own process; the C# grid tests run as one assembly.
  classes=$(grep -l -E "<(Fact|Theory)" "$(dirname "$proj")"/*.vb 2>/dev/null | xargs -r sed -n -E "s/^Public Class ([A-Za-z0-9_]+).*/$name.\1/p")
  for cls in ${classes:-all}; do
    [ "$cls" = all ] && cls=""
    out=$(HOME=$(mktemp -d) MONO_IOMAP=all timeout 1200 xvfb-run -a mono "$runner" "$dll" -noshadow -noappdomain -parallel none ${cls:+-class $cls} 2>&1)
    echo "$out"
    sum=$(echo "$out" | grep -E "Total: [0-9]+" | tail -1)
    [ -z "$sum" ] && { echo "$name $cls: no result"; rc=1; continue; }
    t=$(echo "$sum" | sed -E 's/.*Total: ([0-9]+).*/\1/'); f=$(echo "$sum" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
    e=$(echo "$sum" | sed -E 's/.*Errors: ([0-9]+).*/\1/'); s=$(echo "$sum" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
    passed=$((passed + t - f - s)); failed=$((failed + f + e))
  done
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$rc" -eq 0 ]
