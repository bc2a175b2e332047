#!/usr/bin/env bash
# Builds and runs every test of both parts. The forms need a display: DISPLAY must name one (e.g. Xvfb :99).
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
dotnet test 001_SyraRel/tests/SyraRel.Tests.csproj
dotnet test 002_sr8000hybrid/tests/sr8000hybrid.Tests.vbproj
