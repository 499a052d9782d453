#!/usr/bin/env bash
# Builds everything and runs the tests; exits non-zero on any failure.
set -e
cd "$(dirname "$0")"
bash build.sh
export MONO_IOMAP=all
cd tests/bin/Debug/net48
xvfb-run -a mono ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe Tests.dll -noshadow
