#!/bin/bash
# Builds the stand-ins (stubs/build.sh), the grid wrapper, the launcher and the tests.
set -e
cd "$(dirname "$0")"
bash stubs/build.sh
for p in AxVSFlex7N stubs/ActiveX FATS FATS_Launcher tests; do
  dotnet build "$p" -c Release -nologo -v q
done
