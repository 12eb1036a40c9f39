#!/usr/bin/env bash
# Builds both programs, the stand-ins and the tests, then runs the tests under mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj
export MONO_IOMAP=all ALSA_CONFIG_PATH="/usr/share/alsa/alsa.conf:$PWD/stubs/asound-null.conf"
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
cd tests/bin/Debug/net48
xvfb-run -a -s "-screen 0 1280x1024x24" mono --debug "$runner" Tests.dll -noshadow "$@"
