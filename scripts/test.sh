#!/usr/bin/env bash
# The test command: setup, build both programs, run both test projects under Xvfb in the pt-PT culture.
set -e
cd "$(dirname "$0")/.."
bash scripts/setup.sh
dotnet build -nologo -v q GymManagement.slnx
export LANG=pt_PT.UTF-8 MONO_IOMAP=all
# one project after the other: both use the same club database
xvfb-run -a dotnet test --no-build -nologo 002_RenraRen/tests/RenraRen.Tests.vbproj
# service 20 works on days 1-5 of a month only: its test once more with the test host's clock (faketime) on the 2nd
DIA="$(date +%Y-%m)-02 13:00:00"
echo "Servico20 with the clock on $DIA"
xvfb-run -a dotnet test --no-build -nologo 002_RenraRen/tests/RenraRen.Tests.vbproj --filter Servico20 --logger "console;verbosity=normal" -- \
  RunConfiguration.EnvironmentVariables.LD_PRELOAD="$(dpkg -L libfaketime | grep '/libfaketime.so.1$')" RunConfiguration.EnvironmentVariables.FAKETIME="@$DIA"
xvfb-run -a dotnet test --no-build -nologo 001_ZALRILIX/tests/ZALRILIX.Tests.vbproj
