#!/usr/bin/env bash
# The test command: setup, build both programs, run both test projects under Xvfb in the pt-PT culture.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
dotnet build -nologo -v q GymManagement.slnx
export LANG=pt_PT.UTF-8 MONO_IOMAP=all
# one project after the other: both use the same club database
xvfb-run -a dotnet test --no-build -nologo 002_RenraRen/tests/RenraRen.Tests.vbproj
xvfb-run -a dotnet test --no-build -nologo 001_ZALRILIX/tests/ZALRILIX.Tests.vbproj
