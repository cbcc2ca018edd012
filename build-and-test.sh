#!/usr/bin/env bash
# Builds every project of Suite.sln and runs each test assembly under Mono and Xvfb,
# each with a fresh HOME (Mono keeps the registry under ~/.mono/registry).
set -uo pipefail
cd "$(dirname "$0")"
dotnet build Suite.sln -nologo -v q -clp:ErrorsOnly || exit 1
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
passed=0; failed=0; rc=0
for proj in $(dotnet sln Suite.sln list | grep '^tests/'); do
  name=$(basename "$proj" | sed 's/\.[a-z]*proj$//')
  dll=$(dirname "$proj")/bin/Debug/net48/$name.dll
  out=$(HOME=$(mktemp -d) MONO_IOMAP=all timeout 1200 xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none 2>&1) || rc=1
  echo "$out"
  sum=$(echo "$out" | grep -E "Total: [0-9]+" | tail -1)
  [ -z "$sum" ] && { echo "$name: no result"; rc=1; continue; }
  t=$(echo "$sum" | sed -E 's/.*Total: ([0-9]+).*/\1/'); f=$(echo "$sum" | sed -E 's/.*Failed: ([0-9]+).*/\1/')
  e=$(echo "$sum" | sed -E 's/.*Errors: ([0-9]+).*/\1/'); s=$(echo "$sum" | sed -E 's/.*Skipped: ([0-9]+).*/\1/')
  passed=$((passed + t - f - s)); failed=$((failed + f + e))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && [ "$rc" -eq 0 ]
