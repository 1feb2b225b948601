#!/bin/sh
# Builds the program, its stand-ins in stubs/ and the tests.
set -e
cd "$(dirname "$0")"
make -s -C stubs/native
dotnet build -nologo -v q tests/WindowSlider.Tests.vbproj
