#!/usr/bin/env bash
# Builds every project (sgp.sln) and runs the tests under Xvfb with Mono, in pt-BR as the program
# runs. Prints the runner's summary; exits non-zero when the build or a test fails.
set -eo pipefail
cd "$(dirname "$0")"
dotnet build sgp.sln -nologo -v q -clp:NoSummary
runner="$(dotnet nuget locals global-packages --list | sed 's/^global-packages: //')/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
cd bin
# A window manager on the display, as on a desktop: Mono raises Activated only under one.
LANG=pt_BR.UTF-8 xvfb-run -a -s "-screen 0 1280x1024x24" sh -c 'openbox >/dev/null 2>&1 & exec mono "$0" tests.dll -noshadow "$@"' "$runner" "$@"
