#!/bin/bash
# Builds the program and starts it on the current X display with the stand-ins of stubs/.
set -e
cd "$(dirname "$0")"
dotnet build src -nologo -v q
. stubs/env.sh
exec mono src/bin/Debug/net48/part.exe
