#!/usr/bin/env bash
# Builds every project of the solution, then runs each test assembly with xunit's console runner
# under Mono and a virtual display. Prints the runner's summary; exits non-zero when a test fails.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build SelriTro.slnx -c Debug -nologo -v quiet || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all LANG=it_IT.UTF-8
# One virtual display for all the assemblies. It must not reset when a runner's last window
# closes, or the next runner may find no display to connect to.
xvfb-run -a -s "-screen 0 1280x1024x24 -noreset" bash -c '
  status=0
  for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
    mono "$0" "$dll" -parallel none -noshadow -appdomains denied || status=1
  done
  exit $status' "$runner"
