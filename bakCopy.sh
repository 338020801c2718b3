#!/usr/bin/env bash
# Builds and starts bakCopy under Mono; the arguments go on to the program (a copy set name runs
# that set unattended). LD_PRELOAD brings the stand-in for Windows' INI calls (stubs/kernel32.c),
# and MONO_IOMAP=all lets the program's paths, built with "\", work.
set -e
here=$(cd "$(dirname "$0")" && pwd)
dotnet build "$here/src/bakCopy.vbproj" -nologo -v q -clp:ErrorsOnly\;NoSummary
out=$here/src/bin/Debug/net48
MONO_IOMAP=all LD_PRELOAD=$out/libkernel32.so exec mono "$out/bakCopy.exe" "$@"
