#!/bin/sh
# Builds everything (build.sh), then runs the VB tests with xunit's console runner under Mono,
# on a virtual display, since some tests open windows.
set -e
cd "$(dirname "$0")"
./build.sh
PKG=$(dotnet nuget locals global-packages -l | sed 's/^global-packages: //')
cd out
# The tests keep their settings (Mono's registry files) in a home of their own. The display stays
# up (-noreset) when its last client leaves, as when a test's programs end before the next test.
export HOME="$(mktemp -d)"
export MONO_REGISTRY_PATH="$HOME/machine-registry" XDG_RUNTIME_DIR="$HOME"
MONO_IOMAP=all xvfb-run -a -n $(($$ % 500 + 100)) -s "-screen 0 1280x1024x24 -noreset" mono "$PKG/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" Tests.dll -noshadow -parallel none "$@"
