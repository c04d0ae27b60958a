#!/usr/bin/env bash
# Builds Contour3DMS, its stand-ins and its tests, then runs the tests under Xvfb with Mono.
# ./build.sh --no-test builds only.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/Contour3DMS.Tests.vbproj -c Release -nologo -v q
dotnet build stubs/wrwizard/wrwizard.vbproj -c Release -nologo -v q
for out in src/bin/Release/net48 tests/bin/Release/net48; do
    gcc -shared -fPIC -O2 -o "$out/libKriging64.so" stubs/native/Kriging64.c -lm -lpthread
    gcc -shared -fPIC -O2 -o "$out/libDistance64.so" stubs/native/Distance64.c -lm -lpthread
    cp stubs/wrwizard/bin/Release/net48/wrwizard.exe "$out/"
done
[ "${1:-}" = "--no-test" ] && exit 0
runner="$(dotnet nuget locals global-packages -l | sed 's/^[^:]*: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Release/net48/Contour3DMS.Tests.dll -parallel none -noshadow
