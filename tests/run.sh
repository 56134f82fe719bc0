#!/usr/bin/env bash
# Builds everything and runs the tests under Xvfb (see README.md).
set -euo pipefail
cd "$(dirname "$0")/.."
dotnet build BeanCounter.slnx -nologo -v quiet
cd tests/bin
log=$(mktemp)
status=0
MONO_REGISTRY_PATH=$(mktemp -d) LANG=en_US.UTF-8 MONO_IOMAP=all \
  xvfb-run -a mono xunit.console.exe Tests.dll -noappdomain | tee "$log" || status=$?
sed -n 's/.*Total: \([0-9]*\), Errors: \([0-9]*\), Failed: \([0-9]*\), Skipped: \([0-9]*\).*/xunit: \1 \2 \3 \4/p' "$log" |
  awk '{ print "xunit: " ($2 - $3 - $4 - $5) " passed, " ($3 + $4) " failed, " $5 " skipped" }'
exit $status
