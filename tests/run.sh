#!/bin/sh
# Builds the program, its library and the tests, runs every test and prints "N passed, N failed".
cd "$(dirname "$0")" || exit 1
dotnet build Tests.vbproj -nologo -v q || exit 1
cd bin/Debug/net48 || exit 1
rm -f results.xml
MONO_IOMAP=all timeout 900 xvfb-run -a -s "-screen 0 1280x1024x24" mono --debug xunit.console.exe Tests.dll -parallel none -noshadow -xml results.xml
status=$?
sed -n 's/.*<assembly [^>]* passed="\([0-9]*\)" failed="\([0-9]*\)".*/\1 passed, \2 failed/p' results.xml
exit $status
