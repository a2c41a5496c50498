#!/bin/bash
# Builds everything and runs the tests under Mono with the stand-ins of stubs/, with HOME on a
# fresh folder so that the user's Mono registry is left alone. Needs an X display.
set -e
cd "$(dirname "$0")"
dotnet build tests -nologo -v q
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export HOME=$(mktemp -d)
. stubs/env.sh
mono "$runner" tests/bin/Debug/net48/tests.dll -parallel none
