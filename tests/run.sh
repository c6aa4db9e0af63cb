#!/usr/bin/env bash
# Builds the program, the meter stand-in, the serial-line shim and the tests, then runs the tests
# on a virtual display with the shim loaded (see README).
set -eo pipefail
cd "$(dirname "$0")/.."
gcc -shared -fPIC -o stubs/ptyshim/ptyshim.so stubs/ptyshim/ptyshim.c -ldl
dotnet build stubs/MeterSim/MeterSim.vbproj -nologo -v q
dotnet build tests/MeterViewPro.Tests.vbproj -nologo -v q
cd tests/bin/Debug/net48
export MONO_IOMAP=all LD_PRELOAD="$OLDPWD/stubs/ptyshim/ptyshim.so"
set +e
xvfb-run -a mono xunit.console.exe MeterViewPro.Tests.dll -parallel none | tee run.log
rc=${PIPESTATUS[0]}
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\).*/\1 \2 \3/p' run.log |
  awk '{ print $1 - $2 - $3 " passed, " $2 + $3 " failed" }'
exit $rc
