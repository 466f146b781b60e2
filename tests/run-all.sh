#!/usr/bin/env bash
# Builds every part and runs all tests. Each test class of 001 gets a test host of its own: the classes
# drive a running program each (ProgramStart), and one class's leftovers (an open dialog, a closed
# window) must not decide another's result.
cd "$(dirname "$0")/.."
export MONO_IOMAP=all
dotnet build AudioCDArchiv7.sln || exit 1
status=0
run() { xvfb-run -a dotnet test "$@" --no-build || status=1; }
run tests/ZENTALIO.Tests
run tests/AudioCDArchiv7.Tests --filter "FullyQualifiedName~AudioCDArchiv7.Tests.ControlsTests."
for c in $(grep -l '<Fact\|<Theory' tests/AudioCDArchiv7.Tests/*.vb | xargs grep -ho '^Public Class [A-Za-z0-9_]*' | awk '{print $3}' | grep -v '^ControlsTests$' | sort -u); do
  run tests/AudioCDArchiv7.Tests --filter "FullyQualifiedName~AudioCDArchiv7.Tests.$c."
done
exit $status
