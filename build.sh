#!/bin/bash
# Builds the stand-ins (stubs/build.sh), the grid wrapper, the launcher and the tests.
set -e
cd "$(dirname "$0")"
bash stubs/build.sh
for p in 001_AxVSFlex7/src stubs/ActiveX 002_FATS/src 003_FATSLauncher/src tests; do
  dotnet build "$p" -c Release -nologo -v q
done
