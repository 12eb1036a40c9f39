#!/usr/bin/env bash
# Builds both programs, the stand-ins and the tests, then runs the tests under mono and an Xvfb display of its own.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build tests/Tests.vbproj
export MONO_IOMAP=all ALSA_CONFIG_PATH="/usr/share/alsa/alsa.conf:$PWD/stubs/asound-null.conf"
cd tests/bin/Debug/net48
# The runner sits beside the programs, as the program's own exe does (AppPath, the update's file
# list).
cp -r "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/. .
runner=xunit.console.exe
# The update server stand-in answers over https: a certificate for localhost, trusted by this
# user's Mono, which the update tests hand to the server's port. It is made anew for each run
# (cert-sync leaves this user's store holding just it), its subject new too, so that it takes no
# older certificate's place in the store.
makecert -r -eku 1.3.6.1.5.5.7.3.1 -n "CN=localhost, O=Kiosk tests $(date +%s)" -sv localhost.pvk localhost.cer >/dev/null
openssl x509 -inform der -in localhost.cer -out localhost.pem
cert-sync --user localhost.pem >/dev/null
# An X server of its own, on the first free display, up before the tests start.
n=100; while [ -e /tmp/.X$n-lock ]; do n=$((n + 1)); done
Xvfb :$n -screen 0 1280x1024x24 -nolisten tcp >/dev/null 2>&1 & xvfb=$!
trap 'kill $xvfb' EXIT
for i in $(seq 100); do [ -e /tmp/.X11-unix/X$n ] && break; sleep 0.1; done
DISPLAY=:$n mono --debug "$runner" Tests.dll -noshadow -appdomains denied "$@"
