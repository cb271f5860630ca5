#!/usr/bin/env bash
# Builds both programs with their tests and runs every test under Xvfb.
# The last line sums the runners: "N passed, N failed".
set -u
cd "$(dirname "$0")"
passed=0
failed=0
for project in SysPad/tests/SysPad.Tests.vbproj Editor/tests/Editor.Tests.csproj; do
  name=$(basename "$project"); name=${name%.*}
  if ! dotnet build "$project" -nologo -v q; then
    echo "FAIL build of $project"; failed=$((failed + 1)); continue
  fi
  # Settings, registry and pads of the test run live in a home of their own, with the Run key
  # that Windows always has; the stand-ins of stubs/ record their calls there.
  home=$(mktemp -d)
  mkdir -p "$home/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"
  out=$(HOME=$home MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH" SYSPAD_STUBS_LOG="$home/stubs.log" xvfb-run -a mono "$(dirname "$project")/bin/Debug/net48/$name.exe" 2>&1)
  echo "$out" | grep -v '^  at '
  summary=$(echo "$out" | grep -E '^[0-9]+ passed, [0-9]+ failed$' | tail -n 1)
  if [ -z "$summary" ]; then
    echo "FAIL $name ended without a summary"; failed=$((failed + 1)); continue
  fi
  passed=$((passed + ${summary%% *}))
  rest=${summary#*, }; failed=$((failed + ${rest%% *}))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ]
