#!/usr/bin/env bash
# Installs and starts what the tests need (Mono, Xvfb, the stand-ins of stubs/), builds and runs them.
set -e
cd "$(dirname "$0")/.."
if ! command -v mono >/dev/null || ! command -v Xvfb >/dev/null; then
  apt-get update -qq && DEBIAN_FRONTEND=noninteractive apt-get install -y -qq mono-complete xvfb >/dev/null
fi
bash stubs/servicios.sh
[ -e /tmp/.X11-unix/X99 ] || { Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 2; }
export DISPLAY=:99 MONO_IOMAP=all
dotnet test tests/RensaTra.Tests.vbproj
