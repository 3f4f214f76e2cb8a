#!/usr/bin/env bash
# Installs and starts what the tests need (Mono, Xvfb, the stand-ins of stubs/), builds and runs them.
set -e
cd "$(dirname "$0")/.."
if ! command -v mono >/dev/null || ! command -v Xvfb >/dev/null; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb >/dev/null
fi
bash stubs/servicios.sh
# A display of its own: Xvfb picks a free number and writes it when it is ready.
pantalla=$(mktemp)
Xvfb -displayfd 3 -screen 0 1280x1024x24 3>"$pantalla" >/dev/null 2>&1 &
trap "kill $!" EXIT
until [ -s "$pantalla" ]; do kill -0 $! || exit 1; sleep 0.2; done
export DISPLAY=:$(cat "$pantalla") MONO_IOMAP=all
dotnet test tests/RensaTra.Tests.vbproj
