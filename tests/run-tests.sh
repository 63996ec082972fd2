#!/bin/sh
# Builds the program and its tests, then runs the tests under Mono and Xvfb, with the settings
# kept in a registry of their own. The result is read from the runner's report, since Mono may
# stop, or hang, with the program's threads still running once the report is written; a hang is
# cut off after 15 minutes.
set -e
cd "$(dirname "$0")"
dotnet build Snootch.Tests.vbproj -nologo -v q
dotnet build ../stubs/explorer/explorer.vbproj -nologo -v q
dotnet build ../stubs/sqlserver/SqlServer.vbproj -nologo -v q
PATH="$(cd ../stubs/bin && pwd):$PATH"
cd bin/Debug/net48
rm -f results.xml
MONO_REGISTRY_PATH=$(mktemp -d)
export MONO_REGISTRY_PATH
MONO_IOMAP=all timeout 900 xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe Snootch.Tests.exe -noappdomain -parallel none -xml results.xml "$@" || true
[ -f results.xml ] || { echo "no test report written"; exit 1; }
passed=$(grep -o '<assembly [^>]*' results.xml | grep -o ' passed="[0-9]*"' | grep -o '[0-9]*')
failed=$(grep -o '<assembly [^>]*' results.xml | grep -o ' failed="[0-9]*"' | grep -o '[0-9]*')
errors=$(grep -o '<assembly [^>]*' results.xml | grep -o ' errors="[0-9]*"' | grep -o '[0-9]*')
grep -A 12 'result="Fail"' results.xml | cut -c 1-400 || true
echo "$passed passed, $((failed + errors)) failed"
[ "$((failed + errors))" -eq 0 ] && [ "$passed" -gt 0 ]
