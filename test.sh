#!/usr/bin/env bash
# Builds the stand-ins, the plug-in, its console add-in and the tests into bin/, then runs the tests
# under Mono. Run it under an X server (xvfb-run -a bash test.sh), since the dialogs are real forms.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build tests/belsaro.Tests/belsaro.Tests.vbproj -v q -nologo
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net452/xunit.console.exe)
# The tests run with a home of their own: Mono keeps the registry under $HOME/.mono/registry.
HOME=$(mktemp -d) timeout 1200 mono "$runner" bin/belsaro.Tests.dll -noshadow -parallel none -verbose
