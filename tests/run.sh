#!/usr/bin/env bash
# The test command: builds, sets up a working folder with the stand-ins (stubs/plumbing.sh),
# runs the tests against it, and stops all that it started.
TOP=$(cd "$(dirname "$0")/.." && pwd)
WORK=$(mktemp -d /tmp/prisatec-test.XXXXXX)
dotnet build "$TOP/src/prisatec.vbproj" -v q -nologo -clp:ErrorsOnly && dotnet build "$TOP/stubs/stubs.vbproj" -v q -nologo -clp:ErrorsOnly || exit 1
. "$TOP/stubs/plumbing.sh"
trap 'plumbing_stop; rm -rf "$WORK"' EXIT
plumbing_start
export PRISATEC_WORK=$WORK PRISATEC_STUBS=$TOP/stubs/bin/Debug/net48/stubs.exe
dotnet test "$TOP/tests/prisatec.Tests.vbproj" "$@"
