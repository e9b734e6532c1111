#!/bin/bash
# Builds the page and the tests, then runs the tests under Mono.
set -e
cd "$(dirname "$0")"
dotnet build Tests.vbproj
timeout 1200 mono "$(dotnet nuget locals global-packages --list | sed 's/^[^:]*: //')xunit.runner.console/2.9.3/tools/net48/xunit.console.exe" bin/Tests.dll -noshadow -noappdomain -parallel none
