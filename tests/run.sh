#!/bin/bash
# Builds every part of the product, its stand-ins, the example and the tests, then runs the tests
# under Mono and Xvfb. Usage: bash tests/run.sh
set -eo pipefail
cd "$(dirname "$0")/.."
for p in stubs/LicenseServer/LicenseServer.vbproj examples/ZenteRexExample/ZenteRexExample.vbproj tests/Tests.vbproj; do
    [ -f "$p" ] && dotnet build "$p" -c Release -nologo -v q
done
runner=$(ls "${NUGET_PACKAGES:-$HOME/.nuget/packages}"/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
MONO_IOMAP=all xvfb-run -a mono "$runner" tests/bin/Release/net48/Tests.dll -parallel none -noappdomain -xml tests/bin/results.xml
