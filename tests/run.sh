#!/usr/bin/env bash
# Builds both programs, the stand-ins and the tests, then runs the tests under mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj
export MONO_IOMAP=all ALSA_CONFIG_PATH="/usr/share/alsa/alsa.conf:$PWD/stubs/asound-null.conf"
mkdir -p tests/bin/Debug/net48/runner
cd tests/bin/Debug/net48
# The runner, with the program's own setting that keeps the process alive when Mono's OleDb
# finalizers throw (see 001_CyreRel/src/App.config).
cp -r "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/. runner/
sed -i 's#<runtime>#<runtime><legacyUnhandledExceptionPolicy enabled="1" />#' runner/xunit.console.exe.config
runner=runner/xunit.console.exe
xvfb-run -a -s "-screen 0 1280x1024x24" mono --debug "$runner" Tests.dll -noshadow "$@"
