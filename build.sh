#!/bin/bash
# Builds both parts and the stand-ins under stubs/, lays the stand-ins beside the launcher, then
# runs every test under Mono on a virtual display. Ends with one line: "N passed, N failed".
set -uo pipefail
cd "$(dirname "$0")"

LAUNCHER=001_Project/src/bin/Debug/net48
set -e
dotnet build 001_Project/tests/LauncherTests.vbproj
dotnet build 002_Project/tests/ConverterTests.vbproj
dotnet build stubs/AnalysisProgram/AnalysisProgram.vbproj
gcc -shared -fPIC -O2 -Wall -o "$LAUNCHER/libshell32.so" stubs/shell32/shell32.c
for NAME in FreeStr2D.Exe FreeStr3D.Exe FreeStrBld.Exe FreeStrFem.Exe Henshin.Exe Gosei.Exe wiseupdt.exe; do
    cp stubs/AnalysisProgram/bin/Debug/net48/AnalysisProgram.exe "$LAUNCHER/$NAME"
done
set +e

export MONO_IOMAP=all LD_LIBRARY_PATH="$PWD/$LAUNCHER${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export XUNIT="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
ALL_TESTS="001_Project/tests/bin/Debug/net48/LauncherTests.dll 002_Project/tests/bin/Debug/net48/ConverterTests.dll"
# One virtual display for all of them. It must not reset when its last client leaves: a converter
# started during a reset cannot open the display. The tests rewrite the launcher's and the
# converter's registry keys: they get a home of their own.
HOME="$(mktemp -d)" xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" bash -c \
    'for TESTS in "$@"; do rm -f "$TESTS.xml"; mono "$XUNIT" "$TESTS" -noappdomain -xml "$TESTS.xml"; done' -- $ALL_TESTS

PASSED=0
FAILED=0
for TESTS in $ALL_TESTS; do
    if [ -f "$TESTS.xml" ]; then
        PASSED=$((PASSED + $(grep -o 'passed="[0-9]*"' "$TESTS.xml" | head -1 | tr -dc 0-9)))
        FAILED=$((FAILED + $(grep -o 'failed="[0-9]*"' "$TESTS.xml" | head -1 | tr -dc 0-9)))
    else
        FAILED=$((FAILED + 1))
    fi
done
echo "$PASSED passed, $FAILED failed"
[ "$FAILED" -eq 0 ] && [ "$PASSED" -gt 0 ]
