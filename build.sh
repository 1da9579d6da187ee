#!/usr/bin/env bash
# ./build.sh        builds the program, its plug-in and the stand-ins into bin/
# ./build.sh test   also builds the tests and runs them under Xvfb (results in tests/results.xml)
set -euo pipefail
cd "$(dirname "$0")"
dotnet build Verification.slnx -nologo -v:q
if [ "${1:-}" = "test" ]; then
  runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
  cd tests/bin
  # The tests' settings and link records start afresh on every run.
  rm -rf appdata && export XDG_DATA_HOME=$PWD/appdata
  MONO_IOMAP=all xvfb-run -a mono "$runner" Tests.dll -xml ../results.xml -parallel none -noshadow
fi
