#!/usr/bin/env bash
# Builds everything and runs all tests: xunit's console runner under Mono and Xvfb. Each test
# assembly runs from its own output folder, beside the files the program reads (CM530*.txt).
set -eu
cd "$(dirname "$0")"
dotnet build SCADA.slnx --nologo -v q
dotnet restore tests/Runner.csproj --nologo -v q
runner=$(ls -d ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48)
status=0
for tests in tests/*/bin/Debug/net48/*.Tests.dll; do
    dir=$(dirname "$tests")
    cp "$runner"/* "$dir"/
    (cd "$dir" && xvfb-run -a -s "-screen 0 1280x1024x24" mono xunit.console.exe "$(basename "$tests")" -noshadow -noappdomain) || status=1
done
exit $status
