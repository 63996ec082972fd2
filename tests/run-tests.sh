#!/bin/sh
# Builds the program and its tests, then runs the tests under Mono and Xvfb, with the settings
# kept in a registry of their own.
set -e
cd "$(dirname "$0")"
dotnet build Snootch.Tests.vbproj -nologo -v q
cd bin/Debug/net48
MONO_REGISTRY_PATH=$(mktemp -d)
export MONO_REGISTRY_PATH
MONO_IOMAP=all xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe Snootch.Tests.dll -noappdomain -parallel none "$@"
