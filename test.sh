#!/usr/bin/env bash
# Builds every project of the solution, then runs each test assembly with xunit's console runner
# under Mono and a virtual display. Prints the runner's summary; exits non-zero when a test fails.
set -uo pipefail
cd "$(dirname "$0")"
dotnet build SelriTro.slnx -c Debug -nologo -v quiet || exit 1
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
export MONO_IOMAP=all LANG=it_IT.UTF-8
status=0
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
  xvfb-run -a -s "-screen 0 1280x1024x24" mono "$runner" "$dll" -parallel none -noshadow -appdomains denied || status=1
done
exit $status
