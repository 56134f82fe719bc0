#!/usr/bin/env bash
# Builds everything and runs the tests under Xvfb (see README.md).
set -eu
cd "$(dirname "$0")/.."
dotnet build BeanCounter.slnx -nologo -v quiet
cd tests/bin
MONO_REGISTRY_PATH=$(mktemp -d) LANG=en_US.UTF-8 MONO_IOMAP=all xvfb-run -a mono xunit.console.exe Tests.dll -noappdomain
