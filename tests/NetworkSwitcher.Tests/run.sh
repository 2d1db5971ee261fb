#!/usr/bin/env bash
# Builds everything and runs the tests under Mono and Xvfb, with the registry (HKLM and the
# current user's) in temporary folders.
set -eu
cd "$(dirname "$0")"
dotnet build -nologo -v q NetworkSwitcher.Tests.vbproj
cd bin/Debug/net48
export HOME MONO_REGISTRY_PATH MONO_IOMAP=all
HOME=$(mktemp -d); MONO_REGISTRY_PATH=$(mktemp -d)
set +e
timeout 1200 xvfb-run -a mono xunit.console.exe NetworkSwitcher.Tests.dll -parallel none -noappdomain | tee "$HOME/out.txt"
code=${PIPESTATUS[0]}
set -e
# The closing line in the plain form: N passed, N failed.
grep -oE 'Total: [0-9]+, Errors: [0-9]+, Failed: [0-9]+' "$HOME/out.txt" | tail -n 1 |
  awk -F'[:,] *' '{ print $2 - $4 - $6 " passed, " $4 + $6 " failed" }'
exit "$code"
