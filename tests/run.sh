#!/bin/bash
# Builds the program and its tests and runs the tests under a virtual display (xvfb-run).
# The program reads its Chinese text through code page 936 and its files through backslash paths.
cd "$(dirname "$0")"
dotnet build tests.vbproj -nologo -v q || exit 1
export LANG=zh_CN.UTF-8 MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/nunit.consolerunner/3.16.3/tools/nunit3-console.exe"
xvfb-run -a -s "-screen 0 1400x900x24" mono "$runner" bin/Debug/net48/tests.dll --workers=0 --noresult | tee /tmp/nunit.log
rc=${PIPESTATUS[0]}
summary=$(grep "Test Count:" /tmp/nunit.log | tail -1)
passed=$(echo "$summary" | sed -n 's/.*Passed: \([0-9]*\).*/\1/p')
failed=$(echo "$summary" | sed -n 's/.*Failed: \([0-9]*\).*/\1/p')
echo "${passed:-0} passed, ${failed:-0} failed"
exit $rc
