#!/usr/bin/env bash
# Builds bakCopy and its tests and runs them under a virtual display, with the INI stand-in
# preloaded, the printer stand-in set up and a temporary sets folder.
set -e
cd "$(dirname "$0")/.."
dotnet build tests/bakCopy.Tests.vbproj -nologo -v q -clp:ErrorsOnly\;NoSummary
bash stubs/printer.sh 2>/dev/null
data=$(mktemp -d)
trap 'rm -rf "$data"' EXIT
XDG_DATA_HOME=$data MONO_IOMAP=all LD_PRELOAD=$PWD/src/bin/Debug/net48/libkernel32.so \
    timeout 1200 xvfb-run -a mono tests/bin/Debug/net48/bakCopy.Tests.exe
