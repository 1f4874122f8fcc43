#!/usr/bin/env bash
# Builds the solution and runs every test project under Mono, inside Xvfb, with stubs/bin first on PATH.
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build aldafen.sln
runner=~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe
# A home of their own: the programs' AppData, Desktop and Mono's registry stay out of the real one.
export HOME="$(mktemp -d)" MONO_IOMAP=all PATH="$PWD/stubs/bin:$PATH" ComSpec="$PWD/stubs/bin/cmd.exe" FONTCONFIG_FILE="$PWD/stubs/fonts.conf"
# The Run key that every Windows machine has, in Mono's stand-in registry.
mkdir -p "$HOME/.mono/registry/CurrentUser/software/microsoft/windows/currentversion/run"
xvfb-run -a mono "$runner" tests/*/bin/Debug/net48/*.Tests.dll -noshadow | tee /tmp/xunit.out
awk '/Total:/ { gsub(",", ""); for (i = 1; i <= NF; i++) { if ($i == "Total:") t += $(i+1); if ($i == "Errors:" || $i == "Failed:") f += $(i+1) } }
     END { print t - f " passed, " f " failed"; exit (t == 0 || f > 0) }' /tmp/xunit.out
