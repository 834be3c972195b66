#!/usr/bin/env bash
# Starts the program here as a user would: builds it if needed, sets up the working folder
# run/ (or $WORK) with the stand-ins of stubs/ on its serial ports, and runs it there.
TOP=$(cd "$(dirname "$0")" && pwd)
WORK=${WORK:-$TOP/run}
mkdir -p "$WORK"
WORK=$(cd "$WORK" && pwd)
. "$TOP/stubs/plumbing.sh"
trap plumbing_stop EXIT
plumbing_start
cd "$WORK" && mono "$TOP/src/bin/Debug/net48/prisatec.exe"
