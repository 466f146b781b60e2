#!/usr/bin/env bash
# Builds every part and runs all tests. Each test class of 001 gets a test host of its own: the classes
# drive a running program each (ProgramStart), and one class's leftovers (an open dialog, a closed
# window) must not decide another's result.
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build AudioCDArchiv7.sln || exit 1
status=0
# Each test host starts as a new user: application data, the registry and temporary files in folders of its own.
run() {
  local neu; neu=$(mktemp -d)
  mkdir -p "$neu/config" "$neu/data" "$neu/registry" "$neu/tmp"
  XDG_CONFIG_HOME="$neu/config" XDG_DATA_HOME="$neu/data" MONO_REGISTRY_PATH="$neu/registry" TMPDIR="$neu/tmp" \
    xvfb-run -a dotnet test "$@" --no-build || status=1
  rm -rf "$neu"
}
run tests/ZENTALIO.Tests
run tests/AudioCDArchiv7.Tests --filter "FullyQualifiedName~AudioCDArchiv7.Tests.ControlsTests."
for c in $(grep -l '<Fact\|<Theory' tests/AudioCDArchiv7.Tests/*.vb | xargs grep -ho '^Public Class [A-Za-z0-9_]*' | awk '{print $3}' | grep -v '^ControlsTests$' | sort -u); do
  run tests/AudioCDArchiv7.Tests --filter "FullyQualifiedName~AudioCDArchiv7.Tests.$c."
done
exit $status
